' A form that manages a recent-files menu and a coordinate table. On load, it builds the
' recent-files menu from an XML file in the user's documents folder. It then clears the table and
' presets the four selectors to "WGS84 (XY)", "VN2000 (XY)", "3*" and "6*". Picking a recent entry
' opens that file through OpenFileCoordinate and shows the path in the title if the open succeeds.
' Closing the form saves the recent list, and Soluong sets nd to the number of complete rows at
' the top of the table.
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    Public WithEvents GrpMoi As System.Windows.Forms.GroupBox
    Public WithEvents CboMuichieucu As System.Windows.Forms.ComboBox
    Public WithEvents lbMCcu As System.Windows.Forms.Label
    Public WithEvents CboMuichieumoi As System.Windows.Forms.ComboBox
    Public WithEvents lbMCmoi As System.Windows.Forms.Label
    Public WithEvents Command1 As System.Windows.Forms.Button
    Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Public WithEvents mnuNew As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuSaveFile As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuConvert As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHienThi As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mruList As CalviMex.CMRmedia.MRUMenu

    ''' <summary>
    ''' Saves the recent list before disposal so the entries persist to the XML file set during
    ''' Load.
    ''' </summary>
    Private Sub frmWGS84VN2000_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mruList.Save()
        Me.Dispose()
    End Sub
    Private Sub frmWGS84VN2000_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' mruList is created here, so FormClosing and mruItemClick depend on Load having run
        ' first.
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        mruList.FileName = Environment.GetFolderPath( _
                   Environment.SpecialFolder.Personal) _
                + "\CalviMex\Chuyendoi.xml"
        ' Keeps at most five recent entries.
        mruList.MaxItems = 5
        mruList.Load()
        '------------------------------------------------------------------
        Table1.Clear()
        cboHecu.Text = "WGS84 (XY)"
        cboHemoi.Text = "VN2000 (XY)"
        CboMuichieucu.Text = "3*"
        CboMuichieumoi.Text = "6*"
    End Sub
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        ' OpenFileCoordinate reports a file it cannot read, and the title then keeps its previous
        ' text.
        If OpenFileCoordinate(mruPath) Then Me.Text = "CHUYỂN ĐỔI TỌA ĐỘ " + mruPath
        Me.Select()
    End Sub
    Private Sub frmWGS84VN2000_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        Table1.Top = 52
        Table1.Left = 165
        ' The grid fills the window minus fixed margins: at the 715 minimum width it is 520 wide.
        Table1.Width = Me.Width - 195
        Table1.Height = Me.Height - 107
        ' Changing Width or Height here raises Resize again, which lays out the grid for the
        ' enforced size.
        If Me.Width < 715 Then Me.Width = 715
        If Me.Height < 517 Then Me.Height = 517
    End Sub
    Private Sub Soluong()
        ' Counting stops at the first row with any of the first four cells unset, so rows
        ' complete, complete, blank, complete give nd = 2.
        nd = 0
        For i = 0 To Table1.RowCount - 1
            If Table1.Rows(i).Cells(0).Value <> Nothing And Table1.Rows(i).Cells(1).Value <> Nothing _
            And Table1.Rows(i).Cells(2).Value <> Nothing And Table1.Rows(i).Cells(3).Value <> Nothing Then
                nd += 1
            Else
                Exit Sub
            End If
        Next
    End Sub
End Class
