' Sets up the detail form: its recent-files menu, the headers of its five grids (base points,
' measured points, computed coordinates, Grid1 and Grid2), the layout on resize, and a count of
' usable rows. Load builds the MRU menu and resets the shared counters ngoc, ndo and ndiem.
' Closing saves the MRU list before disposing the form. Soluong recomputes ngoc and ndo from the
' grids and stops at the first incomplete row, so rows after a gap are never counted.
Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic
Imports System.IO


Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    Private WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents mnuTinhXYH As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHienThi As System.Windows.Forms.ToolStripMenuItem


    Private WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer


    Public WithEvents cboFormat As System.Windows.Forms.ComboBox
    Public WithEvents lbFormat As System.Windows.Forms.Label

    Public WithEvents mruList As CalviMex.CMRmedia.MRUMenu

    'Bắt sự kiện đóng form
    Private Sub frmChitiet_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Save runs before Dispose so the recent-file list is written while the menu object still
        ' exists.
        mruList.Save()
        Me.Dispose()
    End Sub

    Private Sub frmChitiet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' The MRU menu is created only here, so FormClosing depends on Load having run first.
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        ' Stored under the user's Documents folder, in the CalviMex subfolder, as Chitiet.xml.
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Chitiet.xml"
        ' Caps the recent-file list at five entries.
        mruList.MaxItems = 5
        mruList.Load()       'Thực hiện load thông tin file

        'Load định dạng bảng điểm gốc
        ngoc = 0
        ' Counters start at zero; Soluong later recomputes ngoc and ndo from the grid contents.
        ndo = 0
        ndiem = 0

        'Grid điểm gốc
        BangDiemgoc.Clear()
        BangDiemgoc.Columns(0).HeaderCell.Value = "Tên điểm gốc"
        BangDiemgoc.Columns(1).HeaderCell.Value = "Tọa độ X"
        BangDiemgoc.Columns(2).HeaderCell.Value = "Tọa độ Y"
        BangDiemgoc.Columns(3).HeaderCell.Value = "Tọa độ Z"
        BangDiemgoc.Columns(4).HeaderCell.Value = "   Mã điểm"


        'Grid điểm đo
        Bangdiemdo.Clear()
        Bangdiemdo.Columns(0).HeaderCell.Value = "Tên điểm đo"
        Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài xiên "
        Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
        Bangdiemdo.Columns(3).HeaderCell.Value = " Góc T.Đỉnh"
        Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
        Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"

        'Grid điểm tính tọa độ X, Y , H
        BangXYH.Clear()

        BangXYH.Columns(0).HeaderCell.Value = "Tên điểm tính"
        BangXYH.Columns(1).HeaderCell.Value = "Tọa độ X"
        BangXYH.Columns(2).HeaderCell.Value = "Tọa độ Y"
        BangXYH.Columns(3).HeaderCell.Value = "Tọa độ Z"
        BangXYH.Columns(4).HeaderCell.Value = "   Mã điểm"

        Me.CboFormatAngle.Text = "ddd.ppgg"

        Grid1.Clear()

        Grid1.Columns(0).HeaderCell.Value = "Tên điểm gốc"
        Grid1.Columns(1).HeaderCell.Value = "Tọa độ X"
        Grid1.Columns(2).HeaderCell.Value = "Tọa độ Y"
        Grid1.Columns(3).HeaderCell.Value = "Tọa độ Z"
        Grid1.Columns(4).HeaderCell.Value = "   Mã điểm"

        Grid2.Clear()

        Grid2.Columns(0).HeaderCell.Value = "Tên điểm đo"
        Grid2.Columns(1).HeaderCell.Value = "Tọa độ X"
        Grid2.Columns(2).HeaderCell.Value = "Tọa độ Y"
        Grid2.Columns(3).HeaderCell.Value = "Tọa độ Z"
        Grid2.Columns(4).HeaderCell.Value = "Cao gương"
        Grid2.Columns(5).HeaderCell.Value = "Mã điểm"

    End Sub
    Private Sub frmChitiet_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Offsets are fixed pixel values, so a form 1000 wide gives a tab 743 wide and
        ' SplitContainer2 736 wide. The buttons, combo and label follow the tab's height to stay
        ' near its bottom edge: with a tab 500 high, the buttons sit at 440, the combo at 442 and
        ' the label at 447.
        SSTab1.Top = 50
        SSTab1.Left = 236
        SSTab1.Width = Me.Width - 257
        SSTab1.Height = Me.Height - 105
        SplitContainer2.Height = SSTab1.Height - 66
        SplitContainer2.Width = SSTab1.Width - 6
        btOpen.Top = SSTab1.Height - 60
        btSave.Top = SSTab1.Height - 60
        btConvert.Top = SSTab1.Height - 60
        cboFormat.Top = SSTab1.Height - 58
        lbFormat.Top = SSTab1.Height - 53
    End Sub
    Private Sub Soluong()
        ngoc = 0
        ndo = 0
        For i = 0 To BangDiemgoc.RowCount - 1
            ' A base-point row counts only when its name, X and Y are all filled; Z and code are
            ' optional. If rows 0 and 1 are filled, row 2 is blank and row 3 is filled, ngoc ends
            ' at 2.
            If (BangDiemgoc.Rows(i).Cells(0).Value <> Nothing) And (BangDiemgoc.Rows(i).Cells(1).Value <> Nothing) And (BangDiemgoc.Rows(i).Cells(2).Value <> Nothing) Then
                ngoc = ngoc + 1
            Else : Exit For
            End If
        Next i
        For i = 0 To Bangdiemdo.RowCount - 1
            ' A measured row needs its name, slope distance, horizontal angle and zenith angle;
            ' prism height and code are not checked. Exit Sub leaves the whole method, which here
            ' only ends the last loop.
            If (Bangdiemdo.Rows(i).Cells(0).Value <> Nothing) And (Bangdiemdo.Rows(i).Cells(1).Value <> Nothing) And (Bangdiemdo.Rows(i).Cells(2).Value <> Nothing) And (Bangdiemdo.Rows(i).Cells(3).Value <> Nothing) Then
                ndo = ndo + 1
            Else : Exit Sub
            End If
        Next i

    End Sub
End Class
