' Sets up an input form with tabs, text boxes, combo boxes and buttons, and keeps another form,
' frmDocument, in step with its window state. On load it clears four input tables, relabels their
' column headers and sets default texts in three combo boxes. Minimizing this form makes it
' topmost and maximizes frmDocument, while any other state clears topmost and returns frmDocument
' to normal. Closing disposes the form, and disposal maximizes frmDocument again.
Imports System.Windows.Forms
Imports CalviMex.SharedClass
Imports GMap.NET
Imports GMap.NET.MapProviders
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Partial Class frmBsmbtd
    Inherits System.Windows.Forms.Form

    Public WithEvents txtS As System.Windows.Forms.TextBox
    Public WithEvents txtse As System.Windows.Forms.TextBox
    Public WithEvents txtXY As System.Windows.Forms.TextBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents SSTab1 As System.Windows.Forms.TabControl
    Public WithEvents _SSTab1_TabPage0 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents _SSTab1_TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents GroupEllip As System.Windows.Forms.GroupBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents txtHo As System.Windows.Forms.TextBox
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtHm As System.Windows.Forms.TextBox
    Public WithEvents CmdNhapdocao As System.Windows.Forms.Button
    Public WithEvents CboPhepchieu As System.Windows.Forms.ComboBox
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Check1 As System.Windows.Forms.CheckBox
    Public WithEvents _SSTab1_TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents CboCapluoi As System.Windows.Forms.ComboBox
    Public WithEvents cmdKiemtra As System.Windows.Forms.Button

    ''' <summary>
    ''' Disposal follows every close, so frmDocument ends up maximized whatever state the Resize
    ''' handler last gave it.
    ''' </summary>
    Private Sub frmBsmbtd_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmBsmbtd_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Dispose raises Disposed, so closing always passes through the handler above, and a
        ' disposed form cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub frmBsmbtd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' A failing statement, such as a header set on a column index that is not there, is
        ' skipped and loading goes on, so the later tables and defaults are still set.
        On Error Resume Next

        BangNhapdiemgoc.Clear()
        BangNhapdiemgoc.Columns(0).HeaderText = "  Tên điểm"
        BangNhapdiemgoc.Columns(1).HeaderText = "   X (m)"
        BangNhapdiemgoc.Columns(2).HeaderText = "   Y (m)"

        BangNhappvigoc.Clear()
        BangNhappvigoc.Columns(0).HeaderText = " Điểm đầu"
        BangNhappvigoc.Columns(1).HeaderText = " Điểm cuối"
        BangNhappvigoc.Columns(2).HeaderText = " Trị đo"

        ' This table gets four headers, while the other three get three each.
        BangNhapgocdo.Clear()
        BangNhapgocdo.Columns(0).HeaderText = "  Điểm trái"
        BangNhapgocdo.Columns(1).HeaderText = "  Điểm giữa"
        BangNhapgocdo.Columns(2).HeaderText = "  Điểm phải"
        BangNhapgocdo.Columns(3).HeaderText = "  Góc đo"


        BangNhapcanhdo.Clear()
        BangNhapcanhdo.Columns(0).HeaderText = "  Điểm đầu"
        BangNhapcanhdo.Columns(1).HeaderText = "  Điểm cuối"
        BangNhapcanhdo.Columns(2).HeaderText = "Cạnh đo(m)"

        ' Assigning Text shows these defaults whether or not the list already holds matching
        ' items.
        CboSSCanh.Text = "mD=+/-(a+b.ppm)"
        CboPhepchieu.Text = "UTM 3*"
        CboCapluoi.Text = "Cấp 2"
    End Sub

    Private Sub frmBsmbtd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Normal and maximized both take the Else branch.
        If Me.WindowState = FormWindowState.Minimized Then
            TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub

End Class
