' Sets up a surveying data-entry form and loads observations into its observation table
' (Bangdiemdo). On load, the form restores a recent-files menu and labels the grids for base
' points, observations, computed coordinates and two further coordinate grids; Change relabels the
' observation columns for the chosen input style. OpenFileSLD and OpenFileGSI both read through VB
' file number 1 and rebuild the table from row 0. In the rows they write, "TRAM" station rows,
' each holding the station, orientation point, orientation angle and instrument height, sit
' between the observation rows measured from that station. Both importers share the module-level
' counter ndo and scratch fields such as Tendiem, Kcach, Gbang and Cmay with Soluong, which later
' counts how many leading rows are complete.
Imports System.IO
Imports System.Math


Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    Private Sub frmChitiet_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Both importers call mruList.AddItem, so the list has to exist and be loaded here, before
        ' any file can be opened; it is kept as XML in the user's Documents folder under CalviMex.
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\" & "CalviMex\Chitiet.xml"
        mruList.MaxItems = 5
        mruList.Load()

        ' Counters start at zero; Soluong recomputes ngoc and ndo from the grids, and each
        ' importer resets ndo itself.
        ngoc = 0 : ndo = 0 : ndiem = 0
        'Bang diem goc
        BangDiemgoc.Clear()
        BangDiemgoc.Columns(0).HeaderCell.Value = "Tên điểm gốc"
        BangDiemgoc.Columns(1).HeaderCell.Value = "Tọa độ X"
        BangDiemgoc.Columns(2).HeaderCell.Value = "Tọa độ Y"
        BangDiemgoc.Columns(3).HeaderCell.Value = "Tọa độ Z"
        BangDiemgoc.Columns(4).HeaderCell.Value = "   Mã điểm"

        'Bang diem do
        Bangdiemdo.Clear()
        ' These default headers match input style 1 with a zenith angle; Change overwrites them
        ' when another style or angle type is chosen.
        Bangdiemdo.Columns(0).HeaderCell.Value = "Tên điểm đo"
        Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài xiên "
        Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
        Bangdiemdo.Columns(3).HeaderCell.Value = " Góc T.Đỉnh"
        Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
        Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"

        'Bang toa do
        BangXYH.Clear()
        BangXYH.Columns(0).HeaderCell.Value = "Tên điểm tính"
        BangXYH.Columns(1).HeaderCell.Value = "Tọa độ X"
        BangXYH.Columns(2).HeaderCell.Value = "Tọa độ Y"
        BangXYH.Columns(3).HeaderCell.Value = "Tọa độ Z"
        BangXYH.Columns(4).HeaderCell.Value = "   Mã điểm"

        'Bang format
        CboFormatAngle.Text = "ddd.ppgg"

        'Toa do diem goc
        Grid1.Clear()
        Grid1.Columns(0).HeaderCell.Value = "Tên điểm gốc"
        Grid1.Columns(1).HeaderCell.Value = "Tọa độ X"
        Grid1.Columns(2).HeaderCell.Value = "Tọa độ Y"
        Grid1.Columns(3).HeaderCell.Value = "Tọa độ Z"
        Grid1.Columns(4).HeaderCell.Value = "   Mã điểm"
        'Toa do diem do
        Grid2.Clear()
        Grid2.Columns(0).HeaderCell.Value = "Tên điểm đo"
        Grid2.Columns(1).HeaderCell.Value = "Tọa độ X"
        Grid2.Columns(2).HeaderCell.Value = "Tọa độ Y"
        Grid2.Columns(3).HeaderCell.Value = "Tọa độ Z"
        Grid2.Columns(4).HeaderCell.Value = "Cao gương"
        Grid2.Columns(5).HeaderCell.Value = "Mã điểm"

    End Sub

    Private Sub frmChitiet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Layout is done by hand with fixed pixel offsets: the tab sits 236 px from the left, and
        ' its size follows the form minus fixed margins.
        SSTab1.Top = 50 : SSTab1.Left = 236
        SSTab1.Width = Me.Width - 257
        SSTab1.Height = Me.Height - 105
        SplitContainer2.Height = SSTab1.Height - 66
        SplitContainer2.Width = SSTab1.Width - 6

        ' The open, save and convert buttons and the format controls stay a fixed distance above
        ' the bottom of the tab.
        btOpen.Top = SSTab1.Height - 60
        btSave.Top = SSTab1.Height - 60
        btConvert.Top = SSTab1.Height - 60
        cboFormat.Top = SSTab1.Height - 58
        lbFormat.Top = SSTab1.Height - 53
    End Sub


    ''' <summary>
    ''' Counts only the unbroken run of complete rows from the top of each table, stopping at the
    ''' first incomplete row. Rows below a gap are not counted even if they are filled.
    ''' </summary>
    Private Sub Soluong()
        ngoc = 0 : ndo = 0
        For i = 0 To BangDiemgoc.RowCount - 1
            ' A base point counts when its name, X and Y cells are all filled; Z and code may be
            ' blank. Because And does not short-circuit, all three cells are always read.
            If BangDiemgoc.Rows(i).Cells(0).Value <> Nothing And BangDiemgoc.Rows(i).Cells(1).Value <> Nothing And BangDiemgoc.Rows(i).Cells(2).Value <> Nothing Then
                ngoc = ngoc + 1
            Else
                Exit For
            End If
        Next

        ' An observation needs four filled cells: name plus the first three value columns. The
        ' spare empty row the importers leave at the bottom ends this loop.
        For i = 0 To Bangdiemdo.RowCount - 1
            If Bangdiemdo.Rows(i).Cells(0).Value <> Nothing And Bangdiemdo.Rows(i).Cells(1).Value <> Nothing And Bangdiemdo.Rows(i).Cells(2).Value <> Nothing And Bangdiemdo.Rows(i).Cells(3).Value <> Nothing Then
                ndo = ndo + 1
            Else
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Relabels the observation columns for the chosen input style. Column 3 follows the
    ''' vertical-angle choice in styles 1 and 2, column 4 in style 5; these styles enable
    ''' fraGDung.
    ''' </summary>
    Private Sub Change()
        ' Any failing header assignment is skipped, and the remaining headers are still set.
        On Error Resume Next
        If OptInputStyle1.Checked Then
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài xiên "
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            If OptGocdung.Checked Then Bangdiemdo.Columns(3).HeaderCell.Value = " Góc đứng" Else Bangdiemdo.Columns(3).HeaderCell.Value = " Góc T.Đỉnh"
            Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = True
        End If

        If OptInputStyle2.Checked Then
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài bằng"
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            If OptGocdung.Checked Then Bangdiemdo.Columns(3).HeaderCell.Value = " Góc đứng" Else Bangdiemdo.Columns(3).HeaderCell.Value = " Góc T.Đỉnh"
            Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = True
        End If

        If OptInputStyle3.Checked Then
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài bằng"
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            Bangdiemdo.Columns(3).HeaderCell.Value = "Chênh VD"
            Bangdiemdo.Columns(4).HeaderCell.Value = "Cao gương"
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = False
        End If

        If OptInputStyle4.Checked Then
            ' Style 4 has only name, distance, angle and code, so the table shrinks to four
            ' columns; choosing another style grows it back to six.
            Bangdiemdo.ColumnCount = 4
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Dài bằng"
            Bangdiemdo.Columns(2).HeaderCell.Value = " Góc bằng"
            Bangdiemdo.Columns(3).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = False
        End If

        If OptInputStyle5.Checked Then
            ' Style 5 takes two readings ahead of the angles and has no reflector-height column;
            ' the code column stays at index 5.
            Bangdiemdo.ColumnCount = 6
            Bangdiemdo.Columns(1).HeaderCell.Value = "  Chỉ trên "
            Bangdiemdo.Columns(2).HeaderCell.Value = "  Chỉ giữa"
            Bangdiemdo.Columns(3).HeaderCell.Value = "  Góc bằng"
            If OptGocdung.Checked Then Bangdiemdo.Columns(4).HeaderCell.Value = " Góc đứng" Else Bangdiemdo.Columns(4).HeaderCell.Value = " Góc T.Đỉnh"
            Bangdiemdo.Columns(5).HeaderCell.Value = " Mã điểm"
            fraGDung.Enabled = True
        End If
    End Sub

    Private Sub mnuTaomoi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaomoi.Click
        ' Clears the three tables only; ngoc and ndo keep their values until Soluong or an
        ' importer resets them.
        On Error Resume Next
        BangDiemgoc.Clear()
        Bangdiemdo.Clear()
        BangXYH.Clear()
    End Sub
    ''' <summary>
    ''' Reads a text file of station blocks. A station line gives name, station, orientation point,
    ''' orientation angle, instrument height and an optional code. The observation lines after it
    ''' give name, slope distance, horizontal angle, vertical angle, a height value and an optional
    ''' code. A line whose first field is "tram" starts the next block, and a blank line ends the
    ''' import.
    ''' </summary>
    Public Sub OpenFileSLD(ByVal FileName As String)
        On Error Resume Next
        FileOpen(1, FileName, OpenMode.Input)
        mruList.AddItem(FileName)
        ndo = 0
        ' Whether there is a first line is checked before it is read. For an empty file the loop
        ' never runs, and the failing LineInput is skipped by On Error Resume Next.
        Dim coTram As Boolean = Not EOF(1)
        mdString.dong = LineInput(1)
        Dim xauTach As String
        Do While coTram
            coTram = False
            mdString.dong = Trim$(mdString.dong)
            ' A blank first line, or a blank line reached before the next station line, ends the
            ' import.
            If mdString.dong = "" Then Exit Do
            mdString.TachXau(mdString.dong)
            Tendiem = mdString.MangXau(0)  'Ten diem
            Tentram = mdString.MangXau(1)  'Ten tram
            TenDH = mdString.MangXau(2) 'Ten dinh huong
            Gquy0 = mdString.MangXau(3)  'Goc quy0
            Cmay = Val(mdString.MangXau(4))  'Cao may

            ' The code is taken only when the split gives exactly six fields; with five fields, or
            ' more than six, it is left empty.
            If UBound(mdString.MangXau) = 5 Then Madiem = mdString.MangXau(5) Else Madiem = ""
            ' RowCount is kept one above the rows written, so the table always ends with one empty
            ' row for typing.
            ndo = ndo + 1 : Bangdiemdo.RowCount = ndo + 1
            Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
            Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
            Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
            Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
            Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format((Gquy0), "0.0000")
            Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format((Cmay), "0.000")
            Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem

            ' Reads observations until the next station line, a blank line or end of file. At end
            ' of file coTram stays False, so the outer loop stops as well.
            Do While Not EOF(1)
                mdString.dong = LineInput(1)   'Trong file this that o dong cuoi va dong nay cach nhau 2 dong trong
                mdString.dong = Trim$(mdString.dong)
                xauTach = mdString.dong
                mdString.TachXau(xauTach)
                Tendiem = mdString.MangXau(0)  'Ten diem
                ' On a "tram" line, coTram becomes True and the line is left in mdString.dong, so
                ' the outer loop processes it as the next station without reading again. A blank
                ' line leaves coTram False.
                If LCase(Trim$(Tendiem)) = "tram" Or mdString.dong = "" Then coTram = (mdString.dong <> "") : Exit Do
                ' The fields are zeroed first so a value that fails to parse cannot carry over
                ' from the previous line; Val also gives 0 for non-numeric text.
                Kcach = 0 : Gbang = 0 : Gdung = 0 : Ctieu = 0
                Kcach = Val(mdString.MangXau(1))  'K/cach xien 
                Gbang = Val(mdString.MangXau(2))  'Goc bang
                Gdung = Val(mdString.MangXau(3))  'Goc dung
                Ctieu = Val(mdString.MangXau(4))  'Chi tren
                If UBound(mdString.MangXau) = 5 Then Madiem = mdString.MangXau(5) Else Madiem = ""
                ndo = ndo + 1 : Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format((Kcach), "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format((Gbang), "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format((Gdung), "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format((Ctieu), "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
            Loop
        Loop
        ' Releases file number 1, which OpenFileGSI also uses.
        FileClose(1)
    End Sub
    Private Sub mnuTheodolite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTheodolite.Click
        On Error Resume Next
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo "
            .Filter = "Tệp số liệu (*.SL)|*.SL" & "|" & "Tệp văn bản (*.TXT)|*.TXT" & "|" & "Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' Cancelling the dialog returns here, so no file is opened.
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If dlgCommonDialogOpen.FileName <> "" Then OpenFileSLD(dlgCommonDialogOpen.FileName)
    End Sub

    ''' <summary>
    ''' Imports a GSI file line by line. "11" lines become observation rows. "41" lines whose fourth
    ''' character is "." carry station setup: OCUPAR gives the station and instrument height, and RE
    ''' gives the orientation point and writes the TRAM row. Other "41" lines set the code of the
    ''' row written last.
    ''' </summary>
    Public Sub OpenFileGSI(ByVal FileName As String)
        On Error Resume Next
        FileOpen(1, FileName, OpenMode.Input)
        ' If the file cannot be opened, the method returns before the recent-files list or the
        ' table is touched.
        If Err.Number <> 0 Then Exit Sub
        mruList.AddItem(FileName)
        ndo = 0
        Do While Not EOF(1)
            ' Each word ends with a space; one is added in case the file leaves it off the last word.
            mdString.dong = LineInput(1) & " "
            ' A "11" line is one observation. Its "+" fields are taken in order as point name,
            ' horizontal angle, vertical angle and slope distance. A value the line lacks (an
            ' angles-only sighting has no distance) stays 0, not the previous line's.
            If Mid(mdString.dong, 1, 2) = "11" Or Mid(mdString.dong, 1, 3) = "*11" Then
                Kcach = 0 : Gbang = 0 : Gdung = 0
                ' ii finds the "+" that starts a field and jj the space that ends it. The Mid
                ' length jj - ii, counted from ii + 1, ends on that space, so Xau keeps one
                ' trailing space.
                ii = InStr(1, mdString.dong, "+", CompareMethod.Text)
                jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                Xau = Mid(mdString.dong, ii + 1, jj - ii)
                ' Strips leading zeros: "0000P12 " becomes "P12 ". Len is read once at loop start,
                ' which is enough because each pass removes at most one character.
                For i = 1 To Len(Xau)
                    If Mid(Xau, 1, 1) = "0" Then Xau = Mid(Xau, 2, Len(Xau)) Else Exit For
                Next
                Tendiem = Xau
                ii = InStr(jj, mdString.dong, "+", CompareMethod.Text)
                jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                ' Mid starts at ii, so the "+" sign is part of the text Val reads; for example,
                ' "+09012345" becomes 9012345.
                Gbang = Val(Mid(mdString.dong, ii, jj - ii))

                ii = InStr(jj, mdString.dong, "+", CompareMethod.Text)
                jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                Gdung = Val(Mid(mdString.dong, ii, jj - ii))

                ii = InStr(jj, mdString.dong, "+", CompareMethod.Text)
                jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                Kcach = Val(Mid(mdString.dong, ii, jj - ii))

                ' The reflector height is looked up by its " 87" word. A line without that word
                ' gets 0.
                ii = InStr(jj, mdString.dong, " 87", CompareMethod.Text)
                If ii > 0 Then
                    ii = InStr(ii, mdString.dong, "+", CompareMethod.Text)
                    jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                    ' Here Mid starts after the "+", so the sign is not part of the value.
                    Ctieu = Val(Mid(mdString.dong, ii + 1, jj - ii))
                Else
                    Ctieu = 0
                End If
                ndo = ndo + 1 : Bangdiemdo.RowCount = ndo + 1
                Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                ' Raw integers are scaled for display: distance 12345 becomes "12.345", angle
                ' 9012345 becomes "90.1235" after division by 100000, and height 1500 becomes
                ' "1.500".
                Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format((Kcach / 1000), "0.000")
                Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format((Gbang / 100000), "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format((Gdung / 100000), "00.0000")
                Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format((Ctieu / 1000), "0.000")
            Else
                ' "41" lines carry station setup or point codes; all other lines are ignored.
                If Mid(mdString.dong, 1, 2) = "41" Or Mid(mdString.dong, 1, 3) = "*41" Then
                    If Mid(mdString.dong, 4, 1) = "." Then
                        ii = InStr(1, mdString.dong, "+", CompareMethod.Text)
                        jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                        Xau = Mid(mdString.dong, ii + 1, jj - ii)
                        For i = 1 To Len(Xau)
                            If Mid(Xau, 1, 1) = "0" Then Xau = Mid(Xau, 2, Len(Xau)) Else Exit For
                        Next
                        ' An OCUPAR block gives the station name, stored trimmed, and the
                        ' instrument height in Cmay. No row is written yet.
                        If Trim(Xau) = "OCUPAR" Then
                            ii = InStr(jj, mdString.dong, "+", CompareMethod.Text)
                            jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                            Xau = Mid(mdString.dong, ii + 1, jj - ii)
                            For i = 1 To Len(Xau)
                                If Mid(Xau, 1, 1) = "0" Then Xau = Mid(Xau, 2, Len(Xau)) Else Exit For
                            Next
                            Tentram = Trim(Xau)
                            ' The height is found by its " 88" word on lines that start "41", or
                            ' its " 44" word on lines that start "*41".
                            If Mid(mdString.dong, 1, 2) = "41" Then ii = InStr(jj, mdString.dong, " 88", CompareMethod.Text) Else ii = InStr(jj, mdString.dong, " 44", CompareMethod.Text)
                            ii = InStr(ii, mdString.dong, "+", CompareMethod.Text)
                            ' The height text runs from after the "+" to the end of the line.
                            Cmay = Val(Mid(mdString.dong, ii + 1, Len(mdString.dong) - ii))
                        End If
                        ' An RE block writes the TRAM row, using the station and height last set
                        ' by OCUPAR, so an OCUPAR block should come before its RE block.
                        If Trim(Xau) = "RE" Then
                            ii = InStr(jj, mdString.dong, "+", CompareMethod.Text)
                            jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                            Xau = Mid(mdString.dong, ii + 1, jj - ii)
                            For i = 1 To Len(Xau)
                                If Mid(Xau, 1, 1) = "0" Then Xau = Mid(Xau, 2, Len(Xau)) Else Exit For
                            Next
                            TenDH = Xau
                            ndo = ndo + 1 : Bangdiemdo.RowCount = ndo + 1
                            Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                            Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                            Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                            Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                            ' No orientation angle is read from the file, so the TRAM row always
                            ' gets 0.
                            Gquy0 = 0
                            Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format((Gquy0), "0.0000")
                            Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format((Cmay / 1000), "0.000")
                        End If
                    Else
                        ' A code line attaches to the row at ndo - 1, the row written most
                        ' recently, so it has to follow the observation or station row it
                        ' describes.
                        ii = InStr(1, mdString.dong, "+", CompareMethod.Text)
                        jj = InStr(ii, mdString.dong, " ", CompareMethod.Text)
                        Xau = Mid(mdString.dong, ii + 1, jj - ii)
                        For i = 1 To Len(Xau)
                            If Mid(Xau, 1, 1) = "0" Then Xau = Mid(Xau, 2, Len(Xau)) Else Exit For
                        Next
                        Madiem = Xau
                        Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                    End If
                End If
            End If
        Loop
        FileClose(1)
    End Sub
    Private Sub mnuLeicaGSI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLeicaGSI.Click
        With dlgCommonDialogOpen
            .Title = "Mở tệp số liệu đo toàn đạc Leica *.gsi"
            .Filter = "Tệp số liệu (*.GSI)|*.GSI" & "|" & "Tệp văn bản (*.TXT)|*.TXT" & "|" & "Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            ' The file name is cleared before the dialog opens, so Cancel leaves it empty and the
            ' check below skips the import.
            .FileName = ""
            .ShowDialog()
        End With
        If dlgCommonDialogOpen.FileName <> "" Then OpenFileGSI(dlgCommonDialogOpen.FileName)
    End Sub
End Class
