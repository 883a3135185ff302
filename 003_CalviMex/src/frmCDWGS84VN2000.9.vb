' Handles the menu and selection events of the coordinate-conversion form. Changing cboHemoi,
' CboMuichieumoi or optTSBTNMT reruns Command1_Click, and the Convert menu item calls it too.
' Opening a file fills Table1: GPX waypoints are parsed here as name, packed latitude, packed
' longitude and height, and every other file goes to OpenFileCoordinate. Saving writes the current
' cboHecu.Text as a header line, then one line per Table1 row. Table1, cboHecu and the two format
' combos are shared state: the loaders fill the grid that the converter and the saver later read.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Management
Imports System.Math
Imports System.IO.File
Imports System.Drawing.Drawing2D
Partial Friend Class frmCDWGS84VN2000
    Inherits System.Windows.Forms.Form

    'Chuyển đổi hệ tọa độ

    Private Sub cboHemoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHemoi.SelectedIndexChanged
        ' The cboHecu handler runs first, so whatever it sets is in place before Command1_Click
        ' reads the form.
        cboHecu_SelectedIndexChanged(sender, e)
        Command1_Click(sender, e)
    End Sub

    Private Sub CboMuichieumoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboMuichieumoi.SelectedIndexChanged
        Command1_Click(sender, e)
    End Sub

    Private Sub optTSBTNMT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTSBTNMT.CheckedChanged
        ' Both branches rerun the conversion, and CheckedChanged fires both when optTSBTNMT is set
        ' and when it is cleared.
        If optQD05.Checked = False Then
            Command1_Click(sender, e)
        Else : Command1_Click(sender, e)
        End If
    End Sub

#Region "Xử lý sự kiện Menu"

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        'Tao mới toàn bộ dữ liệu
        On Error Resume Next
        ' On Error Resume Next means any exception raised by Clear is ignored silently.
        Table1.Clear()
    End Sub

    Private Sub mnuOpenFile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOpenFile.ButtonClick
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu bình sai độ cao "
            .Filter = "Tệp số liệu (*.BL,*.BLH,*.XY,*.XYH)|*.BL;*.BLH;*.XY;*.XYH|(*.BL)|*.BL|(*.BLH)|*.BLH|(*.XY)|*.XY|(*.XYH)|*.XYH|Tệp GPS(*.GPX)|*.GPX|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            ' Index 6 is the "Tệp GPS(*.GPX)" entry in the filter list. The branch follows the
            ' filter chosen in the dialog, not the file extension, so a GPX file opened under "Tất
            ' cả tệp" goes to OpenFileCoordinate.
            If DlgCommonDialogOpen.FilterIndex = 6 Then
                Dim strFileDocQuet, Name, Toado1, Toado2, Cao As String
                Dim lat, lon, Ele As Double
                Dim QSheet As Integer
                FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
                mruList.AddItem(DlgCommonDialogOpen.FileName)
                ' LOF gives the file length, so InputString reads the whole file into one string
                ' before it is closed.
                strFileDocQuet = InputString(1, LOF(1)) 'Doc tu dau den cuoi
                FileClose(1)
                i = 0
                Do
                    'Theo dang  tên <name></name>,
                    '<wpt lat="10.7803713321686" lon="106.702898740768">
                    '<ele>16.2382887499991</ele>
                    '<name>HCMC1 </name>
                    ' DD Mi SS.SSS
                    i = InStr(1, strFileDocQuet, "lat=", CompareMethod.Text)
                    ' i+5 skips the five characters of lat=" and j is the closing quote, so for
                    ' lat="10.78" the Mid call takes 10.78.
                    j = InStr(i + 5, strFileDocQuet, Chr(34), CompareMethod.Text)
                    ' The loop ends when no further lat= or closing quote is found; a file without
                    ' waypoints adds no rows.
                    If i = 0 Or j = 0 Then Exit Do
                    Toado1 = Mid(strFileDocQuet, i + 5, j - i - 5)
                    lat = Val(Toado1)
                    ' Searches from the start of the text, so each waypoint must carry lat, lon,
                    ' ele and name in that order. A missing lat, lon or name would take the value
                    ' from a later waypoint; a waypoint with no <ele> before its <name> has height 0.
                    i = InStr(1, strFileDocQuet, "lon=", CompareMethod.Text)
                    'Tim bắt đầu vị trí tọa độ Y
                    j = InStr(i + 5, strFileDocQuet, Chr(34), CompareMethod.Text)
                    Toado2 = Mid(strFileDocQuet, i + 5, j - i - 5)
                    lon = Val(Toado2)
                    'Tim bắt đầu vị trí tọa độ Z
                    i = InStr(1, strFileDocQuet, "<ele>", CompareMethod.Text)
                    j = InStr(i + 5, strFileDocQuet, "</ele>", CompareMethod.Text)
                    ' A height is read only when <ele> comes before the first <name> still in the
                    ' text; otherwise Cao is "0".
                    If i = 0 Or i > InStr(1, strFileDocQuet, "<name>", CompareMethod.Text) Then Cao = "0" Else Cao = Mid(strFileDocQuet, i + 5, j - i - 5)
                    Ele = Val(Cao)
                    'Tim bắt đầu vị trí Ten diem 
                    i = InStr(1, strFileDocQuet, "<name>", CompareMethod.Text)
                    j = InStr(i, strFileDocQuet, "</name>", CompareMethod.Text)
                    Name = Mid(strFileDocQuet, i + 6, j - i - 6)
                    ' The text is cut with gRight using a count measured from the end at j, so the
                    ' next pass searches past this waypoint's name.
                    strFileDocQuet = gRight(strFileDocQuet, Len(strFileDocQuet) - j + 5)
                    ' QSheet starts at 0 and counts the waypoints read. The grid is sized one row
                    ' larger, row QSheet-1 is filled, and its header is numbered from 1.
                    QSheet = QSheet + 1
                    Table1.RowCount = QSheet + 1
                    Table1.Rows(QSheet - 1).HeaderCell.Value = CType(QSheet, String)
                    Table1.Rows(QSheet - 1).Cells(0).Value = Name
                    ' Decimal degrees become packed DDMMSS.sss. For lat 10.7803713321686: de=10,
                    ' mi=46, se≈49.3368, deg≈104649.3368. Fix truncates toward zero, so a negative
                    ' value keeps its sign in all three parts.
                    de = Fix(lat)
                    mi = Fix((lat - de) * 60)
                    se = ((lat - de) * 60 - mi) * 60
                    deg = de * 10000 + mi * 100 + se
                    ' cboFomatAngle.Text is used as the Format pattern for both angles, and
                    ' cboFomatCoor.Text for the height.
                    Table1.Rows(QSheet - 1).Cells(1).Value = Format(deg, cboFomatAngle.Text)
                    de = Fix(lon)
                    mi = Fix((lon - de) * 60)
                    se = ((lon - de) * 60 - mi) * 60
                    deg = de * 10000 + mi * 100 + se
                    Table1.Rows(QSheet - 1).Cells(2).Value = Format(deg, cboFomatAngle.Text)
                    Table1.Rows(QSheet - 1).Cells(3).Value = Format(Ele, cboFomatCoor.Text)
                Loop While i <> 0
                ' Marks the loaded GPX values as the WGS84 (BLH) source, and that label later also
                ' selects the save layout.
                cboHecu.Text = "WGS84 (BLH)"
            Else
                OpenFileCoordinate(DlgCommonDialogOpen.FileName)
            End If
            mruList.AddItem(DlgCommonDialogOpen.FileName)
            ' The window title shows the path of the file just opened.
            Me.Text = "TỆP TỌA ĐỘ ĐIỂM TÌNH CHUYỂN " + DlgCommonDialogOpen.FileName
        End If
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Dim helpFile As String
        ' The help file is expected beside the executable and is opened with the Windows HTML Help
        ' viewer hh.exe.
        helpFile = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", helpFile)
    End Sub

    Private Sub mnuSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveFile.Click
        'Luu
        On Error Resume Next
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.BL,*.BLH,*.XY,*.XYH)|*.BL;*.BLH;*.XY;*.XYH|(*.BL)|*.BL|(*.BLH)|*.BLH|(*.XY)|*.XY|(*.XYH)|*.XYH|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        If DlgCommonDialogSave.FileName = "" Then Exit Sub
        ' OpenMode.Output creates the file or overwrites an existing one.
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Critical)
            Exit Sub
        End If
        mruList.AddItem(DlgCommonDialogSave.FileName)
        ' The header and the number of columns depend on cboHecu.Text: XY and BL write name plus
        ' two values, XYH and BLH add Cells(3). Any other text writes nothing and leaves an empty
        ' file. PrintLine places the items in print zones.
        Select Case cboHecu.Text
            Case "WGS84 (XY)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next

            Case "WGS84 (BL)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next

            Case "VN2000 (XY)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next

            Case "VN2000 (BL)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value)
                Next

            Case "WGS84 (XYH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next

            Case "WGS84 (BLH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next

            Case "VN2000 (XYH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next

            Case "VN2000 (BLH)"
                PrintLine(1, cboHecu.Text)
                For i = 0 To Table1.RowCount - 1
                    PrintLine(1, Table1.Rows(i).Cells(0).Value, Table1.Rows(i).Cells(1).Value, Table1.Rows(i).Cells(2).Value, Table1.Rows(i).Cells(3).Value)
                Next

        End Select
        ' An error raised by any PrintLine in the loop is still pending here, so it is reported
        ' after the file is closed.
        FileClose(1)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical)
    End Sub

    ''' <summary>
    ''' The menu item reuses the button handler, so both paths run the same conversion.
    ''' </summary>
    Private Sub mnuConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConvert.Click
        'Thuc hien viec tinh toan
        Call Command1_Click(sender, e)
    End Sub

#End Region

    ''' <summary>
    ''' Value type holding one string and six Double fields; assigning it copies every field.
    ''' </summary>
    Friend Structure Point
        Public Ten As String
        Public X As Double
        Public Y As Double
        Public Z As Double
        Public B As Double
        Public L As Double
        Public H As Double
    End Structure

End Class
'############################################END CLASS
