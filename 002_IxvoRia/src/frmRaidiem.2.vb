' Sets up a point-export form: on load it builds a five-item recent-files menu, labels the five
' grid columns, and restores display options from a per-user registry key, falling back to fixed
' defaults. Resizing keeps the grid a fixed margin inside the form.
Imports CalviMex.CMRmedia

Partial Friend Class frmRaidiem
    Inherits System.Windows.Forms.Form

    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents cmdThoat As System.Windows.Forms.Button
    Public WithEvents cmdRaidiem As System.Windows.Forms.Button
    Public WithEvents dlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuOpen As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSave As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewPoint As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ExportExcel As System.Windows.Forms.ToolStripMenuItem

    Public WithEvents mruList As MRUMenu

    ''' <summary>
    ''' Recent files are kept per user in Documents\CalviMex\Raidiem.xml; the path and the five-item
    ''' limit are set before Load is called.
    ''' </summary>
    Private Sub frmRaidiem_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'MRU
        mruList = New MRUMenu(Me.RecentToolStripMenuItem, Me)
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\Raidiem.xml"
        mruList.MaxItems = 5
        mruList.Load()
        'Grid
        With Grid
            ' The header and alignment settings below index columns 0 to 4, so all five columns
            ' must already exist after Clear.
            .Clear()
            'Đặt tên cột Text
            .Columns(0).HeaderText = " Tên điểm"
            .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            .Columns(1).HeaderText = " Tọa độ X(m)"
            .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns(2).HeaderText = " Tọa độ Y(m)"
            .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns(3).HeaderText = " Tọa độ Z(m)"
            .Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns(4).HeaderText = "Mã điểm"
            .Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        End With

        Dim rk As Microsoft.Win32.RegistryKey
        Dim nIndex As Integer
        Dim dSize As Double
        ' The key name includes the form's Name, so each form keeps its own settings; the key is
        ' opened with write access.
        rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\App\dpfc-" + Me.Name, True)
        If Not rk Is Nothing Then
            ' If the value is missing it converts to False, so the single-point option is checked
            ' on the next line.
            rdPointAttribute.Checked = rk.GetValue("PointAttibute")
            If rdPointAttribute.Checked = False Then rdPointSingle.Checked = True
            ' A missing value gives 0, and any value other than 1, 2 or 3 changes none of the
            ' style options.
            nIndex = rk.GetValue("PointStyle")
            If nIndex = 1 Then rdPointStyle1.Checked = True
            If nIndex = 2 Then rdPointStyle2.Checked = True
            If nIndex = 3 Then rdPointStyle3.Checked = True
            ' A stored value is rounded to a whole number, so "2.6" gives 3; unreadable text gives
            ' 0.
            txtHeight.Text = If(Double.TryParse(CStr(rk.GetValue("HeightText", "")), dSize), CInt(dSize), 0)
            txtWidth.Text = If(Double.TryParse(CStr(rk.GetValue("WithText", "")), dSize), CInt(dSize), 0)
            cbHformat.Text = CStr(rk.GetValue("Accuracy", ""))
            rk.Close()
        Else
            rdPointAttribute.Checked = True
            nIndex = 1
            If nIndex = 1 Then rdPointStyle1.Checked = True
            If nIndex = 2 Then rdPointStyle2.Checked = True
            If nIndex = 3 Then rdPointStyle3.Checked = True
            txtHeight.Text = 1
            txtWidth.Text = 1
            cbHformat.Text = "0.00"
        End If
        ' This also covers a registry key that stores an empty accuracy format.
        If cbHformat.Text = "" Then cbHformat.Text = "0.00"
        ' The three label positions are reset to these fixed choices on every load and are not
        ' read from the registry.
        cboTendiem.Text = "Trên+Phải"
        cboMadiem.Text = "Trên+Trái"
        cboDocao.Text = "Dưới+Giữa"
    End Sub

    Private Sub frmRaidiem_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' The margins are fixed, so an 800 by 600 form gives a 580 by 502 grid.
        Grid.Width = Me.Width - 220
        Grid.Height = Me.Height - 98
    End Sub

End Class
