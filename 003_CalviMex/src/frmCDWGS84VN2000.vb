' A coordinate-conversion window that starts out set from "WGS84 (XY)" to "VN2000 (XY)", with
' zones "3*" and "6*". Load builds a recent-files menu backed by Chuyendoi.xml under My
' Documents\CalviMex and clears the data grid. Closing saves that list before disposing, and
' disposal maximizes frmDocument. Resize keeps the grid filling the window and enforces a minimum
' size. Soluong stores in the shared nd how many complete rows start the grid.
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
    Public WithEvents mruList As CMRmedia.MRUMenu

    Private Sub frmWGS84VN2000_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub
    Private Sub frmWGS84VN2000_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mruList.Save()
        Me.Dispose()
    End Sub
    Private Sub frmWGS84VN2000_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The file path and the five-item limit are set before Load is called.
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex" & "\Chuyendoi.xml"
        mruList.MaxItems = 5
        mruList.Load()
        Table1.Clear()
        cboHecu.Text = "WGS84 (XY)"
        cboHemoi.Text = "VN2000 (XY)"
        CboMuichieucu.Text = "3*"
        CboMuichieumoi.Text = "6*"
    End Sub
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick
        ' OpenFileCoordinate reports a file it cannot read; the title shows the clicked path only
        ' once the file has been read.
        If OpenFileCoordinate(mruPath) Then Me.Text = "CHUYỂN ĐỔI TỌA ĐỘ " & mruPath
        Me.Select()
    End Sub
    ''' <summary>
    ''' For a 715 by 517 window, the grid is 520 wide and 410 tall. If the window is too small, the
    ''' grid is sized from the small size first. Setting Width or Height then raises Resize again,
    ''' which resizes the grid from the clamped size.
    ''' </summary>
    Private Sub frmWGS84VN2000_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Table1.Top = 52
        Table1.Left = 165
        Table1.Width = Me.Width - 195
        Table1.Height = Me.Height - 107
        If Me.Width < 715 Then Me.Width = 715
        If Me.Height < 517 Then Me.Height = 517
    End Sub
    ''' <summary>
    ''' A row counts only if its first four cells all hold values. Counting stops at the first
    ''' incomplete row, so with rows 0 and 1 complete and row 2 missing cell 3, nd is 2 even if row
    ''' 3 is complete.
    ''' </summary>
    Private Sub Soluong()
        nd = 0
        For i = 0 To Table1.RowCount - 1
            If (Table1.Rows(i).Cells(0).Value <> Nothing) And (Table1.Rows(i).Cells(1).Value <> Nothing) And (Table1.Rows(i).Cells(2).Value <> Nothing) And (Table1.Rows(i).Cells(3).Value <> Nothing) Then
                nd = nd + 1
            Else
                Exit For
            End If
        Next
    End Sub
End Class
