' A Windows form that moves text between the PC and an instrument over a serial port, using one
' text box as the buffer in both directions. Download opens the port, and DataReceived appends
' whatever arrives to the box. Upload opens the port, and Timer1 sends the box's first
' CRLF-terminated line on each tick and removes it, until no such line remains. OpenStatus and
' Upload are shared by the button handlers and the timer to record that the port is open and which
' direction is running. While the port is closed, the same timer refreshes the port list. Menu
' items edit the text, load and save it through file number 1, and launch help and driver
' programs.
Imports System.IO
Imports System.IO.Ports
Friend Class frmTrutsl
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' kt1 rises once per received chunk, and kt2 holds the value Timer1 saw last, so kt1 &gt; kt2
    ''' means data arrived since the previous tick. tong is the text box's last line index when an
    ''' upload starts.
    ''' </summary>
    Dim kt1, kt2, dem, tong As Integer
    ''' <summary>
    ''' Number of port names at the last scan; Timer1 rebuilds the list only when the current count
    ''' differs.
    ''' </summary>
    Private nSerialPort As Integer
    ''' <summary>
    ''' OpenStatus is True while either button has the port open. Upload is True only while sending,
    ''' which tells Timer1 to push lines.
    ''' </summary>
    Dim OpenStatus As Boolean = False
    Dim Upload As Boolean = False

    Private Sub frmTrutsl_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If
    End Sub

    Private Sub frmTrutsl_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Call SaveSize(Me)
    End Sub

    ''' <summary>
    ''' Every detected port is listed, and the first one becomes the selection while the combo text
    ''' is still empty. The other combos default to 9600 baud, no parity, 8 data bits and 1 stop
    ''' bit.
    ''' </summary>
    Private Sub frmTrutsl_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        'Tìm kiếm cổng COM  
        For Each sPort As String In My.Computer.Ports.SerialPortNames
            cboPortName.Items.Add(sPort)
            If cboPortName.Text = "" Then
                cboPortName.Text = sPort
            End If

        Next
        nSerialPort = My.Computer.Ports.SerialPortNames.Count
        cboBaudRate.Text = "9600"
        cboParity.Text = "None"
        cboDataBits.Text = "8"
        cboStopBits.Text = "1"

        'Lấy kích thước form
        Call SetSize(Me)
    End Sub

    Private Sub frmTrutsl_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        txtTextBox.Top = 56
        txtTextBox.Left = 190
        ' The text box stays at (190, 56) and fills the rest of the form, with 218 pixels of width
        ' and 104 of height taken by the surrounding controls and the form border.
        txtTextBox.Width = Me.Width - 218
        txtTextBox.Height = Me.Height - 104
    End Sub

    ''' <summary>
    ''' Toggles receiving. The first click opens the port and disables Upload; the next click closes
    ''' it and restores the caption and the Upload button.
    ''' </summary>
    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Try
            If Not OpenStatus Then
                cmdDownload.Text = "Dừng tải (F5)"
                cmdUpload.Enabled = False
                If Not SerialPort1.IsOpen Then
                    SettingSerialPort()
                    SerialPort1.Open()
                    OpenStatus = True
                    PicProcess.Visible = True
                End If
            Else
                cmdDownload.Text = "Tải vào máy tính (F5)"
                cmdUpload.Enabled = True
                If SerialPort1.IsOpen Then
                    SerialPort1.Close()
                    OpenStatus = False
                    PicProcess.Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Địa chỉ cổng COM không đúng", "Kết quả mở cổng COM")
            cmdUpload.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Toggles sending. Opening sets Upload so that Timer1 starts writing lines; a second click, or
    ''' Timer1 running out of lines, stops it.
    ''' </summary>
    Private Sub cmdUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpload.Click
        Try
            If Not OpenStatus Then
                cmdUpload.Text = "Dừng gửi (F9)"
                cmdDownload.Enabled = False
                If Not SerialPort1.IsOpen Then
                    SettingSerialPort()
                    SerialPort1.Open()
                    OpenStatus = True
                    Upload = True
                    ' Line index of the text's end, used later to show how many lines have been
                    ' sent.
                    tong = txtTextBox.GetLineFromCharIndex(Len(txtTextBox.Text))
                    ' One tick per line, scaled to the baud rate: 3840000 / 9600 gives a 400 ms
                    ' tick, and 19200 baud gives 200 ms.
                    Timer1.Interval = CInt(3840000 / SerialPort1.BaudRate)
                    PicProcess.Visible = True
                End If
            Else
                cmdUpload.Text = "Gửi vào máy đo (F9)"
                cmdDownload.Enabled = True
                If SerialPort1.IsOpen Then
                    SerialPort1.Close()
                    OpenStatus = False
                    Upload = False
                    PicProcess.Visible = False
                    PicUpload.Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Lỗi ghi cổng COM", "Kêt quả ghi cổng COM")
            cmdDownload.Enabled = True
        End Try
    End Sub

    Private Sub serialport1_datareceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        ' DataReceived runs on a thread-pool thread, not the UI thread. The port is read here; the
        ' text box, the label and kt1 are changed on the UI thread, through BeginInvoke, so they do
        ' not race with the UI thread and Timer1.
        Dim received As String = SerialPort1.ReadExisting
        ' Selecting at the end and calling ScrollToCaret keep the newest data in view. The label
        ' shows the 1-based number of the last line.
        BeginInvoke(New MethodInvoker(Sub()
            txtTextBox.Text = txtTextBox.Text + received
            txtTextBox.Select(Len(txtTextBox.Text), 1)
            txtTextBox.ScrollToCaret()
            kt1 = kt1 + 1
            lbProssec.Text = "Đang nhận " & CStr(txtTextBox.GetLineFromCharIndex(Len(txtTextBox.Text)) + 1)
            lbProssec.Update()
        End Sub))
    End Sub

    ''' <summary>
    ''' Copies the combo choices onto SerialPort1; it must run before Open. A non-numeric baud rate
    ''' makes CInt throw, so the message appears, the remaining settings are skipped, and the caller
    ''' still goes on to open the port.
    ''' </summary>
    Private Sub SettingSerialPort()
        Try
            SerialPort1.PortName = cboPortName.Text '-Chọn cổng COM
            SerialPort1.BaudRate = CInt(cboBaudRate.Text) '-Chọn tốc độ

            ' Text that matches none of the cases leaves the port's previous parity. The data-bit
            ' and stop-bit selects below behave the same way.
            Select Case cboParity.Text
                Case "None"
                    SerialPort1.Parity = IO.Ports.Parity.None
                Case "Odd"
                    SerialPort1.Parity = IO.Ports.Parity.Odd
                Case "Even"
                    SerialPort1.Parity = IO.Ports.Parity.Even
            End Select

            '-Chọn độ dài dữ liệu
            Select Case cboDataBits.Text
                Case "7"
                    SerialPort1.DataBits = 7
                Case "8"
                    SerialPort1.DataBits = 8
            End Select
            'Chọn bít dừng
            Select Case cboStopBits.Text
                Case "1"
                    SerialPort1.StopBits = IO.Ports.StopBits.One
                Case "2"
                    SerialPort1.StopBits = IO.Ports.StopBits.Two
            End Select

            ' 16 MiB (16,777,216 bytes) for each buffer.
            SerialPort1.ReadBufferSize = 1024 * 1024 * 16
            SerialPort1.WriteBufferSize = 1024 * 1024 * 16
            SerialPort1.ReadTimeout = 500
            SerialPort1.WriteTimeout = 500
            SerialPort1.Handshake = IO.Ports.Handshake.None
            ' ReceivedBytesThreshold keeps its default of 1 (DataReceived as soon as any byte is in the buffer):
            ' setting it throws NotImplementedException under Mono, which gave the message below on every open.
        Catch ex As Exception
            MessageBox.Show("Chưa khởi tạo hết các thông số cho cổng COM", "Thông báo")
        End Try
    End Sub

    ''' <summary>
    ''' Fixes COM1 at 9600 8N1 with small buffers and disables the setting controls.
    ''' SettingSerialPort runs on every open and copies the combo texts back over these values.
    ''' </summary>
    Private Sub SetToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cboPortName.Enabled = False
        cboBaudRate.Enabled = False
        cboParity.Enabled = False
        cboDataBits.Enabled = False
        cboStopBits.Enabled = False
        GroupBox1.Enabled = False
        SerialPort1.BaudRate = 9600
        SerialPort1.DataBits = 8
        SerialPort1.Parity = Parity.None
        SerialPort1.PortName = "COM1"
        SerialPort1.StopBits = StopBits.One
        SerialPort1.ReadBufferSize = 1024 * 4
        SerialPort1.WriteBufferSize = 1024 * 2
        SerialPort1.ReadTimeout = 1
        SerialPort1.WriteTimeout = 1
        SerialPort1.ReceivedBytesThreshold = 1
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Runs three independent jobs: the receive indicator, sending one line, and, while idle,
    ''' refreshing the port list.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' On Error Resume Next
        If PictureBox1.Visible Then PictureBox1.Visible = False
        'Chạy chỉ báo thời gian
        If kt1 > kt2 Then
            kt2 = kt1
            ' Both counters reset only when kt1 equals exactly 1024 at the moment of the tick.
            If kt1 = 1024 Then
                kt1 = 0
                kt2 = 0
                Application.DoEvents()
            End If
            PicDownload.Visible = True
            PicTotalStation.Visible = True
            lbProssec.Visible = True
        Else
            PicDownload.Visible = False
            PicTotalStation.Visible = False
            lbProssec.Visible = False
        End If
        'Đẩy số liệu từ TextBox sang máy toàn đạc 
        If Upload Then
            dong = txtTextBox.Text
            ' InStr gives the position of the CR. For "A1" CR LF "B2" CR LF, sPrint is 3, line is
            ' "A1" plus CR, and Mid from position 5 leaves "B2" CR LF. With no CRLF left, sPrint
            ' is 0 and line is empty.
            Dim sPrint As Integer = InStr(1, dong, vbCrLf, CompareMethod.Text)
            Dim line As String = Mid(dong, 1, sPrint)
            ' An empty line goes to Else and ends the upload, so text after the last CRLF is not
            ' sent. A blank line still holds its CR, so Trim leaves it non-empty and it is sent.
            If Not Trim(line) = "" Or Trim(line) = vbCrLf Then
                SerialPort1.WriteLine(line)
                dong = Mid(dong, sPrint + 2, Len(dong))
                txtTextBox.Text = dong
                txtTextBox.ScrollToCaret()
                PicUpload.Visible = True
                PicTotalStation.Visible = True
                lbProssec.Visible = True
                ' Lines sent so far: the starting last-line index minus the current one.
                lbProssec.Text = "Đang gửi " & CStr(tong - txtTextBox.GetLineFromCharIndex(Len(txtTextBox.Text)))
            Else
                ' Ending here mirrors the stop branch of cmdUpload_Click, so the Download button
                ' becomes usable again.
                SerialPort1.Close()
                OpenStatus = False
                Upload = False
                PicProcess.Visible = False
                lbProssec.Visible = False
                PicUpload.Visible = False
                PicTotalStation.Visible = False
                cmdUpload.Text = "Gửi vào TĐĐT"
                cmdDownload.Enabled = True
            End If
        End If
        'Nhận dữ liệu thay đổi từ các cổng COM khác nhau
        If Not OpenStatus And Not Upload Then
            If nSerialPort <> My.Computer.Ports.SerialPortNames.Count Then
                cboPortName.Items.Clear()
                For Each sPort As String In My.Computer.Ports.SerialPortNames
                    cboPortName.Items.Add(sPort)
                    If cboPortName.Text = "" Then
                        cboPortName.Text = sPort
                    End If

                Next
                nSerialPort = My.Computer.Ports.SerialPortNames.Count
            End If
        End If

    End Sub
    '/////////////////////////////////////////////////////////////////////////////////////////////////////////////
    '-------------------------------------------Các chức năng hiệu chỉnh--------------------------------------
    Private Sub mnuPopupUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupUndo.Click
        txtTextBox.Undo()
    End Sub

    Private Sub mnuPopupRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupRedo.Click

    End Sub

    Private Sub mnuPopupCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupCat.Click
        txtTextBox.Cut()
    End Sub

    Private Sub mnuPopupCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupCopy.Click
        My.Computer.Clipboard.Clear()
        txtTextBox.Copy()
    End Sub

    Private Sub mnuPopupPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPaste.Click
        txtTextBox.Paste()
    End Sub

    Private Sub mnuPopupSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupSelectAll.Click
        txtTextBox.SelectionStart = 0
        txtTextBox.SelectionLength = Len(txtTextBox.Text)
    End Sub

    'Hướng dẫn sử dụng phần mền

    Private Sub mnuHuongdan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strHelp As String
        strHelp = My.Application.Info.DirectoryPath & "\help.chm"
        System.Diagnostics.Process.Start("hh.exe", strHelp)
    End Sub
    '-----------------------xử lý tạo tệp tin mới, đọc tệp, ghi tệp-------------------------------

    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        txtTextBox.Text = ""
    End Sub

    ''' <summary>
    ''' Lines read with LineInput are joined with CR LF, so files using other line endings become
    ''' CRLF text, which the upload loop in Timer1_Tick splits on.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        With dlgCommonDialogOpen
            .Title = "Hộp thoại mở tệp tin văn bản"
            .Filter = "Tệp văn bản (*.TXT)|*.TXT|Tất cả các tệp (*.*)|*.*"
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            If .FileName <> "" Then
                Dim noidung As String = ""
                Try
                    Dim allLines As String() = File.ReadAllLines(.FileName)
                    FileOpen(1, .FileName, OpenMode.Input)
                    While Not EOF(1)
                        Dim line As String = LineInput(1)
                        noidung = noidung & line & Chr(13) & Chr(10)
                    End While
                    txtTextBox.Text = noidung
                Catch ex As Exception
                    MessageBox.Show("Có lỗi mở File", "Kết quả mở File")
                Finally
                    ' Runs on every path after the dialog returns OK, including errors, so file
                    ' number 1 is free for the save and Convert.txt handlers, which use the same
                    ' number.
                    FileClose(1)
                End Try
            End If
        End With
    End Sub
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Try
            With dlgCommonDialogSave
                .Filter = "TextFile : (*.txt)|*.txt| AllFile : (*.*)|*.*"
                If .ShowDialog() <> DialogResult.OK Then Exit Sub
                If .FileName <> "" Then
                    FileOpen(1, .FileName, OpenMode.Output)
                    ' Output mode creates or truncates the file, and PrintLine adds a line
                    ' terminator after the whole text. Exit Sub inside Try still runs Finally.
                    PrintLine(1, txtTextBox.Text)
                End If
            End With
        Catch ex As Exception
            MessageBox.Show("Có lỗi khi lưu tệp", "Kết quả ghi File")
        Finally
            FileClose(1)
        End Try
    End Sub

    Private Sub mnuDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDownload.Click
        cmdDownload_Click(sender, e)
    End Sub

    Private Sub mnuUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpload.Click
        cmdUpload_Click(sender, e)
    End Sub

    Private Sub mnuExit_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

    Private Sub mnuRaidiem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRaidiem.Click
        ' Overwrites Convert.txt in the CalviMex folder under My Documents with the current text.
        My.Computer.FileSystem.WriteAllText(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Convert.txt", txtTextBox.Text, False)
        ' Reads the file just written back line by line, so dong ends up holding its last line.
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Convert.txt"
        FileOpen(1, sFile, OpenMode.Input)
        While Not EOF(1)
            dong = LineInput(1)
        End While
        FileClose(1)
    End Sub

    ''' <summary>
    ''' Starts the installer from the Windows system folder; a missing file or a failed start shows
    ''' the message.
    ''' </summary>
    Private Sub mnuTypePL2303_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTypePL2303.Click
        Dim Destfolder As String
        Destfolder = Environment.GetFolderPath(Environment.SpecialFolder.System)
        Try
            Process.Start(Destfolder & "\PL2303.exe")
        Catch ex As Exception
            MsgBox("Không tìm thấy Driver trong máy", MsgBoxStyle.Critical, "CalviMex thong bao")
        End Try
    End Sub

    Private Sub TypeCH34USB20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeCH34USB20.Click
        Dim Destfolder As String
        Destfolder = Environment.GetFolderPath(Environment.SpecialFolder.System)
        Try
            System.Diagnostics.Process.Start(Destfolder & "\CH341SER Driver.EXE")
        Catch ex As Exception
            MsgBox("Không tìm thấy Driver trong máy", MsgBoxStyle.Critical, "CalviMex thong bao")
        End Try
    End Sub
End Class
