' Builds a simulated horizontal-angle observation book from measured angles. mnuOpen reads the
' angle lines of a survey data file into Bang1. btTaosodo turns each filled Bang1 row into a
' two-direction round of circle readings, keeps them in tramdo and shows them in Grid2.
' ExportExcel then writes Grid2 into a copy of an Excel template, so generation has to run first
' for the sheet to get data rows. The counters i, j, k and ntr are class fields rather than
' locals, so the generation and export loops share i.
Imports System.IO
Friend Class frmSDMB
  Dim i, j, k, ndo, ntr As Integer
  ''' <summary>
  ''' Index 0 is never filled. Each angle fills ntr+1 (left direction) and ntr+2 (right direction),
  ''' and Grid2 row k-1 shows element k.
  ''' </summary>
  Private tramdo() As Tramdogoc
  ''' <summary>
  ''' After generation the Integer angle fields hold whole arc seconds in 0..1295999, since 360° is
  ''' 1 296 000″. gocdo holds the loaded angle in the same unit.
  ''' </summary>
  Private Structure Tramdogoc
    Public BD_Trai As Integer   ' sai số dịch khi đặt máy sao cho DÂY BÓNG song song với trục đứng của máy
    Public BD_Phai As Integer   ' Sai số dịch khi đặt gương sao cho DÂY BÓNG song song với trục đứng của gương
    Public C2 As Integer        ' Giá trị chỉ chuyển múi dùng để cộng vào khi đọc bàn độ bên phải

    Public H_TB As Integer  ' Trị trung bình của bàn độ bên trái và bên phải

    ''' <summary>
    ''' Direction reduced to the left direction of its pair: 0 for the left point and the measured
    ''' angle for the right point.
    ''' </summary>
    Public H_quy0 As Integer
    Public Diem_May As String
    Public Diem_Huong As String
    Public gocdo As Double
  End Structure
  Dim daimia, heso As Integer


  Private Sub frmSodoTC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    Bang1.Clear()
    Bang1.Columns(0).HeaderText = "Điểm trái"
    Bang1.Columns(1).HeaderText = "Điểm giữa"
    Bang1.Columns(2).HeaderText = "Điểm phải"
    Bang1.Columns(3).HeaderText = "Góc đo "
    Bang1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
    Bang1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    Bang1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    Bang1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    ' The Grid2 columns follow the order btTaosodo fills: target, left reading, right reading, 2C,
    ' mean, reduced direction, mean direction and mean angle.
    Grid2.Columns(0).HeaderText = "Điểm ngắm"
    Grid2.Columns(1).HeaderText = "Số đọc bàn độ" & vbCrLf & "Trái (T)"
    Grid2.Columns(2).HeaderText = "Số đọc bàn độ" & vbCrLf & "Phải (P)"
    Grid2.Columns(3).HeaderText = "Giá trị" & vbCrLf & "2C (""" & ")"
    Grid2.Columns(4).HeaderText = "[T+P(+/-)180]/2"
    Grid2.Columns(5).HeaderText = "Trị hướng" & vbCrLf & "quy 0"
    Grid2.Columns(6).HeaderText = "Trị hướng" & vbCrLf & "trung bình"
    Grid2.Columns(7).HeaderText = "Trị đo góc" & vbCrLf & "trung bình"

  End Sub

  Private Sub frmSodoTC_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Resize

  End Sub

  Private Sub mnuNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuNew.Click
    Bang1.Clear()
    Grid2.Clear()
  End Sub

  Private Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
    Me.Close()
  End Sub

  Private Sub mnuOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuOpen.Click
    Dim ten As String
    Dim i As Integer
    Dim nSD As Integer
    Dim Ttheodithuan As Integer
    Dim ndogoc As Integer
    Dim Ttomay As Integer
    Dim ntramay As Integer
    Dim heso As Integer
    Dim daimia As Integer
    Dim Doc As Integer
    ' A failing read or cell write does not stop the sub. Whatever Err holds is only shown after
    ' FileClose.
    On Error Resume Next
    With dlgCommonDialogOpen
      .Title = "Mở tệp số liệu bình sai mặt bằng "
      .Filter = "Tệp số liệu mặt bằng (*.MB)|*.MB|Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
      .FilterIndex = 1
      If .ShowDialog() <> DialogResult.OK Then Exit Sub
    End With

    If dlgCommonDialogOpen.FileName <> "" Then
      ' The file holds a title line and eight numbers, the first four being the section counts
      ' Ttheodithuan, ndogoc, ntramay and Ttomay, followed by those sections in that order. Only
      ' the ndogoc angle lines are kept. The other sections are still read line by line so the
      ' next section starts at the right place.
      FileOpen(1, dlgCommonDialogOpen.FileName, OpenMode.Input)
      ten = LineInput(1)
      Input(1, Ttheodithuan)
      Input(1, ndogoc)
      Input(1, ntramay)
      Input(1, Ttomay)
      Input(1, heso)
      Input(1, daimia)
      Input(1, Doc)
      Input(1, nSD)
      ' Gives one row more than there are angles, and rows 0..ndogoc-1 receive them. With ndogoc =
      ' 0 the row count is left unchanged.
      If ndogoc > 0 Then Bang1.RowCount = ndogoc + 1
      For i = 1 To Ttheodithuan
        mdString.dong = LineInput(1)
      Next i
      If ndogoc <> 0 Then
        For i = 1 To ndogoc
          mdString.dong = LineInput(1)
          mdString.TachXau(dong)
          ' A valid angle line must split into exactly six fields: left point, station, right
          ' point, degrees, minutes and seconds. The last three are rejoined with spaces in column
          ' 3, which btTaosodo splits again.
          If UBound(mdString.MangXau) = 5 Then   ' Kiemtra du lieu
            Bang1.Rows(i - 1).Cells(0).Value = mdString.MangXau(0)
            Bang1.Rows(i - 1).Cells(1).Value = mdString.MangXau(1)
            Bang1.Rows(i - 1).Cells(2).Value = mdString.MangXau(2)
            Bang1.Rows(i - 1).Cells(3).Value = mdString.MangXau(3) & "  " & mdString.MangXau(4) & " " & mdString.MangXau(5)
          Else
            MsgBox("Dòng nhập góc đo """ & dong & """ nhập sai định dạng", MsgBoxStyle.Critical, "Thông báo")
            ' Closing before the early exit frees file number 1 for the next open.
            FileClose(1)
            Exit Sub
          End If
        Next i
      End If
      If ntramay <> 0 Then
        For i = 1 To ntramay
          mdString.dong = LineInput(1)
        Next i
      End If
      If Ttomay <> 0 Then
        For i = 1 To Ttomay
          mdString.dong = LineInput(1)
        Next i
      End If
      FileClose(1)
      If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo")
    End If
  End Sub

  Private Sub ExportExcel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ExportExcel.Click
    Dim DuongDanFileGoc As String
    Dim DuongDanFileCopy As String
    Dim cultinfo As Globalization.CultureInfo
    On Error Resume Next
    'Làm việc với Excel
    DuongDanFileGoc = My.Application.Info.DirectoryPath & "\" & "SMB.xls"
    DuongDanFileCopy = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\SMB.xls"
    ' The template next to the executable is never written. Each export overwrites the copy in
    ' MyDocuments\CalviMex.
    System.IO.File.Copy(DuongDanFileGoc, DuongDanFileCopy, True)
    cultinfo = System.Threading.Thread.CurrentThread.CurrentCulture
    ' Excel is driven under en-US and the saved culture is put back after Quit.
    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
    Dim obj As Object
    obj = CreateObject("Excel.Application")
    Dim book As Object
    book = obj.Workbooks.Open(DuongDanFileCopy)
    Dim sheet As Object
    sheet = book.Worksheets(1)
    ProgressBar1.Visible = True
    ProgressBar1.Minimum = 0
    ProgressBar1.Maximum = Grid2.RowCount + 1
    ' Grid row i-1 goes to sheet row i+5, so data starts at row 6 below the template heading.
    ' Column A takes the row header, which is the station on the first row of each pair, and B to
    ' J take cells 0 to 8.
    For i = 1 To Grid2.RowCount
      ProgressBar1.Value = i
      ' Lets the window repaint only every 1000 rows so the loop stays fast.
      If i Mod 1000 = 0 Then Application.DoEvents()
      Set_Range_Value(sheet, "A", i + 5, Grid2.Rows(i - 1).HeaderCell.Value)
      Set_Range_Value(sheet, "B", i + 5, Grid2.Rows(i - 1).Cells(0).Value)
      Set_Range_Value(sheet, "C", i + 5, Grid2.Rows(i - 1).Cells(1).Value)
      Set_Range_Value(sheet, "D", i + 5, Grid2.Rows(i - 1).Cells(2).Value)
      Set_Range_Value(sheet, "E", i + 5, Grid2.Rows(i - 1).Cells(3).Value)
      Set_Range_Value(sheet, "F", i + 5, Grid2.Rows(i - 1).Cells(4).Value)
      Set_Range_Value(sheet, "G", i + 5, Grid2.Rows(i - 1).Cells(5).Value)
      Set_Range_Value(sheet, "H", i + 5, Grid2.Rows(i - 1).Cells(6).Value)
      Set_Range_Value(sheet, "I", i + 5, Grid2.Rows(i - 1).Cells(7).Value)
      Set_Range_Value(sheet, "J", i + 5, Grid2.Rows(i - 1).Cells(8).Value)
    Next i
    ProgressBar1.Visible = False
    book.Save()
    book.Close()

    obj.Quit()

    System.Threading.Thread.CurrentThread.CurrentCulture = cultinfo
    ' Err is read once, after every Excel call. A failure anywhere both shows a message and stops
    ' the file from being opened, while the COM references are released either way.
    Dim loiXuat As Boolean = Err.Number <> 0
    If loiXuat Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo")
    If sheet IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(sheet)
    If book IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(book)
    If obj IsNot Nothing Then System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)

    If Not loiXuat Then Process.Start(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\SMB.xls")

  End Sub

  Private Sub btTaosodo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btTaosodo.Click
    Dim R As New Random
    ReDim tramdo(0)
    On Error Resume Next
    ' Like frmSDTC's Tạo sổ đo: each angle of Bang1 (left, station, right, d m s) gives the two
    ' directions of one round. The mean of each direction is random for the left point and the
    ' left mean plus the angle for the right point; the left and right circle readings differ from
    ' that mean by a random half 2C, so the book's means and angle return the loaded angle.
    Grid2.RowCount = 1
    ' ntr counts directions already generated, and each angle adds two.
    ntr = 0
    For i = 0 To Bang1.RowCount - 1
      ' Rows without an angle, including the extra row added by mnuOpen, produce no directions.
      If Bang1.Rows(i).Cells(3).Value <> Nothing Then
        mdString.TachXau(Bang1.Rows(i).Cells(3).Value.ToString)
        ReDim Preserve tramdo(ntr + 2)
        For j = 1 To 2
          k = ntr + j
          tramdo(k).Diem_May = Bang1.Rows(i).Cells(1).Value
          tramdo(k).Diem_Huong = Bang1.Rows(i).Cells(If(j = 1, 0, 2)).Value
          ' For example, "45 30 00" gives 45×3600 + 30×60 = 163 800″.
          tramdo(k).gocdo = Val(mdString.MangXau(0)) * 3600 + Val(mdString.MangXau(1)) * 60 + Val(mdString.MangXau(2))
          ' With a left mean of 1 200 000, the right mean is (1 200 000 + 163 800) mod 1 296 000 =
          ' 67 800.
          If j = 1 Then tramdo(k).H_TB = R.Next(0, 1296000) Else tramdo(k).H_TB = (tramdo(k - 1).H_TB + tramdo(k).gocdo) Mod 1296000
          ' The added 1 296 000 keeps the difference positive before Mod. For the right point, (67
          ' 800 − 1 200 000 + 1 296 000) mod 1 296 000 = 163 800, which is the angle again.
          tramdo(k).H_quy0 = (tramdo(k).H_TB - tramdo(ntr + 1).H_TB + 1296000) Mod 1296000
          ' R.Next(-5, 6) yields -5..5, so C2 is an even value from -10 to 10 and C2/2 stays
          ' whole.
          tramdo(k).C2 = R.Next(-5, 6) * 2
          ' Because T = mean + C2/2 and P = mean − C2/2 + 180° (648 000″), T − (P − 180°) returns
          ' C2 and (T + P − 180°)/2 returns H_TB.
          tramdo(k).BD_Trai = (tramdo(k).H_TB + tramdo(k).C2 / 2 + 1296000) Mod 1296000
          tramdo(k).BD_Phai = (tramdo(k).H_TB - tramdo(k).C2 / 2 + 648000 + 1296000) Mod 1296000
          ' Grid2 grows one row per direction, keeping row k-1 aligned with tramdo(k).
          Grid2.RowCount = k + 1
          If j = 1 Then Grid2.Rows(k - 1).HeaderCell.Value = tramdo(k).Diem_May
          Grid2.Rows(k - 1).Cells(0).Value = tramdo(k).Diem_Huong
          Grid2.Rows(k - 1).Cells(1).Value = GocDMS(tramdo(k).BD_Trai)
          Grid2.Rows(k - 1).Cells(2).Value = GocDMS(tramdo(k).BD_Phai)
          Grid2.Rows(k - 1).Cells(3).Value = tramdo(k).C2
          Grid2.Rows(k - 1).Cells(4).Value = GocDMS(tramdo(k).H_TB)
          Grid2.Rows(k - 1).Cells(5).Value = GocDMS(tramdo(k).H_quy0)
          ' A single round means the reduced and mean directions are the same value.
          Grid2.Rows(k - 1).Cells(6).Value = GocDMS(tramdo(k).H_quy0)
        Next j
        ' The mean angle goes on the second row of the pair, the one for the right point.
        Grid2.Rows(ntr + 1).Cells(7).Value = GocDMS(tramdo(ntr + 2).H_quy0)
        ntr = ntr + 2
      End If
    Next i
    ' Shows the last tab, where Grid2 sits.
    SSTab1.SelectedIndex = SSTab1.TabCount - 1
  End Sub

  ' Seconds of arc as "ddd mm ss".
  Private Function GocDMS(ByVal giay As Integer) As String
    ' Degrees are not padded, while minutes and seconds get two digits. For example, 163 800 gives
    ' "45 30 00" and 67 800 gives "18 50 00". Generation passes only non-negative values, because
    ' each one comes from R.Next or from Mod.
    GocDMS = Fix(giay / 3600) & " " & Format(Fix((giay Mod 3600) / 60), "00") & " " & Format(giay Mod 60, "00")
  End Function
End Class
