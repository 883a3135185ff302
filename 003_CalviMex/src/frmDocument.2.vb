' Main document window of CalviMex, with a rich text editor and a recent-files menu. Load creates
' the CalviMex settings folder and seven XML list files, binds the recent-files menu to
' Document.xml, lays out the editor and then acts on a file named on the command line. The file
' menu, the recent-files menu and the command-line fallback all share one way of opening a file:
' read its first line to choose rich text or plain text, then stream it into rtfText. The shared
' variables sFile, dong and FormatFile carry the path, the first line and the chosen format
' between these steps. Closing saves the recent list and the window size.
Option Strict Off
Option Explicit On
Partial Friend Class frmDocument
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Created in Load against RecentToolStripMenuItem. WithEvents lets MruFileClicked handle its
    ''' mruItemClick event. FormClosing calls Save on it, so Load must already have assigned it.
    ''' </summary>
    Public WithEvents mruList As CMRmedia.MRUMenu
	
    Private Sub frmDocument_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Dim Timeclosing As Date
        Timeclosing = Now
        Dim DayClosing As DayOfWeek = Timeclosing.DayOfWeek
    End Sub
	
    ''' <summary>
    ''' Runs when the form starts to close, including through mnuFileClose. It writes the recent
    ''' list back to Document.xml and passes the form to SaveSize, the counterpart of the SetSize
    ''' call in Load.
    ''' </summary>
    Private Sub frmDocument_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        mruList.Save()
        Call SaveSize(Me)
    End Sub

    ''' <summary>
    ''' Order matters here. The splash form frmScreen is shown first and disposed only after the
    ''' font lists are installed. The settings files must exist before mruList.Load reads
    ''' Document.xml. Because of On Error Resume Next, a step that fails is skipped and the next one
    ''' still runs.
    ''' </summary>
    Private Sub frmDocument_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        On Error Resume Next
        frmScreen.Show()
        Dim fs As IO.FileStream

        ' The CalviMex folder must exist before the settings files below are written into it. Any
        ' failure here is swallowed by On Error Resume Next, so the file writes that follow would
        ' also fail without a message.
        If CreateObject("Scripting.FileSystemObject").folderexists(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex") = False Then
            MkDir(System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex")
        End If

        ' Each of the seven files is written only when Dir returns an empty string for it, so an
        ' existing list is never overwritten. A new file holds just an XML declaration and an
        ' empty mruList root. Each file number is closed right after its two lines, and sFile is
        ' reused for every path.
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Bsmb.xml"
        If Dir(sFile) = "" Then
            FileOpen(1, sFile, OpenMode.Output)
            PrintLine(1, "<?xml version=""1.0""?>")
            PrintLine(1, "<mruList />")
            FileClose(1)
        End If
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Bsdc.xml"
        If Dir(sFile) = "" Then
            FileOpen(2, sFile, OpenMode.Output)
            PrintLine(2, "<?xml version=""1.0""?>")
            PrintLine(2, "<mruList />")
            FileClose(2)
        End If
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Matcat.xml"
        If Dir(sFile) = "" Then
            FileOpen(3, sFile, OpenMode.Output)
            PrintLine(3, "<?xml version=""1.0""?>")
            PrintLine(3, "<mruList />")
            FileClose(3)
        End If
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Document.xml"
        If Dir(sFile) = "" Then
            FileOpen(4, sFile, OpenMode.Output)
            PrintLine(4, "<?xml version=""1.0""?>")
            PrintLine(4, "<mruList />")
            FileClose(4)
        End If
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Chitiet.xml"
        If Dir(sFile) = "" Then
            FileOpen(5, sFile, OpenMode.Output)
            PrintLine(5, "<?xml version=""1.0""?>")
            PrintLine(5, "<mruList />")
            FileClose(5)
        End If
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Chuyendoi.xml"
        If Dir(sFile) = "" Then
            FileOpen(6, sFile, OpenMode.Output)
            PrintLine(6, "<?xml version=""1.0""?>")
            PrintLine(6, "<mruList />")
            FileClose(6)
        End If
        sFile = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Raidiem.xml"
        If Dir(sFile) = "" Then
            FileOpen(7, sFile, OpenMode.Output)
            PrintLine(7, "<?xml version=""1.0""?>")
            PrintLine(7, "<mruList />")
            FileClose(7)
        End If
        'khởi tạo danh sách tệp xử lý gn nhat
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        mruList.FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Document.xml"
        ' Caps the recent menu at five entries.
        mruList.MaxItems = 5
        mruList.Load()

        ' Lets pending window messages be handled. Then the Resize handler is called directly, so
        ' the editor is laid out once even though no real resize event has fired.
        System.Windows.Forms.Application.DoEvents()
        Call frmDocument_Resize(Me, New System.EventArgs())
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Survey Data Processing"
        ' SetSize can change the window after the Resize call above. The properties pane is
        ' therefore switched on, and the editor width is recalculated from the splitter with the
        ' same rule Resize uses.
        SetSize(Me)
        tbProperties.Checked = True
        split.Visible = tbProperties.Checked
        If tbProperties.Checked = True Then
            rtfText.Width = split.Location.X + split.Panel1.Width - 7
        Else
            rtfText.Width = Me.Width - 20
        End If


        ' With vbDirectory, Dir returns a non-empty name only if the sample-data folder exists
        ' next to the executable. Dir1 points there only in that case.
        If Dir(My.Application.Info.DirectoryPath & "\So lieu mau", vbDirectory) <> "" Then
            Dir1.Path = My.Application.Info.DirectoryPath & "\So lieu mau"
        End If

        Call InstallFontSize()
        Call InstallFontList()
        ' Sets the displayed font name and size after the lists are filled by InstallFontSize and
        ' InstallFontList.
        Tool_CboFontName.Text = ".VnCourier"
        Tool_CboFontSize.Text = "12"
        frmScreen.Dispose()

        ' Only the first argument is used, and a blank or all-space argument is ignored. A
        ' recognised extension minimises this window and hands the file to another form. .BL,
        ' .BLH, .XY, .XYH and .XYZ all go to OpenFileCoordinate, and .NTD shows frmDrawing before
        ' frmMatcat opens it. Any other extension, or none, is loaded into rtfText.
        If My.Application.CommandLineArgs.Count > 0 AndAlso Trim(My.Application.CommandLineArgs.Item(0)) <> "" Then
            Dim Filename As String
            Filename = My.Application.CommandLineArgs.Item(0)
            ' sFile briefly holds the extension. For example, "C:\data\a.gsi" gives ".gsi", UCase
            ' turns it into ".GSI", and the file goes to frmChitiet.OpenFileGSI.
            sFile = System.IO.Path.GetExtension(Filename)
            Select Case UCase(sFile)
                Case ".MB"
                    Me.WindowState = FormWindowState.Minimized

                    frmBsmbpt.Show()
                    frmBsmbpt.OpenFileMB(Filename)
                Case ".DC"
                    Me.WindowState = FormWindowState.Minimized

                    frmBsdcpt.Show()
                    frmBsdcpt.OpenFileDC(Filename)
                Case ".GSI"
                    Me.WindowState = FormWindowState.Minimized

                    frmChitiet.Show()
                    frmChitiet.OpenFileGSI(Filename)
                Case ".IDX"
                    Me.WindowState = FormWindowState.Minimized

                    frmChitiet.Show()
                    frmChitiet.OpenFileIDX(Filename)
                Case ".RAW"
                    Me.WindowState = FormWindowState.Minimized

                    frmChitiet.Show()
                    frmChitiet.OpenFileRAW(Filename)
                Case ".SDR"
                    Me.WindowState = FormWindowState.Minimized

                    frmChitiet.Show()
                    frmChitiet.OpenFileSDR(Filename)
                Case ".GT6"
                    Me.WindowState = FormWindowState.Minimized

                    frmChitiet.Show()
                    frmChitiet.OpenFileGT6(Filename)
                Case ".TOP"
                    Me.WindowState = FormWindowState.Minimized

                    frmChitiet.Show()
                    frmChitiet.OpenFileTOP(Filename)
                Case ".SLD"
                    Me.WindowState = FormWindowState.Minimized

                    frmChitiet.Show()
                    frmChitiet.OpenFileSLD(Filename)
                Case ".BL"
                    Me.WindowState = FormWindowState.Minimized

                    frmCDWGS84VN2000.Show()
                    frmCDWGS84VN2000.OpenFileCoordinate(Filename)
                Case ".BLH"
                    Me.WindowState = FormWindowState.Minimized

                    frmCDWGS84VN2000.Show()
                    frmCDWGS84VN2000.OpenFileCoordinate(Filename)
                Case ".XY"
                    Me.WindowState = FormWindowState.Minimized

                    frmCDWGS84VN2000.Show()
                    frmCDWGS84VN2000.OpenFileCoordinate(Filename)
                Case ".XYH"
                    Me.WindowState = FormWindowState.Minimized

                    frmCDWGS84VN2000.Show()
                    frmCDWGS84VN2000.OpenFileCoordinate(Filename)
                Case ".XYZ"
                    Me.WindowState = FormWindowState.Minimized

                    frmCDWGS84VN2000.Show()
                    frmCDWGS84VN2000.OpenFileCoordinate(Filename)
                Case ".NTD"
                    Me.WindowState = FormWindowState.Minimized

                    frmDrawing.Show()
                    frmMatcat.Show()
                    frmMatcat.OpenNTD(Filename)

                Case Else
                    ' The first line decides the format: text beginning with "{\rtf" is loaded as
                    ' RichText, and anything else as PlainText. File number 1 is closed before the
                    ' FileStream reopens the same file.
                    FileOpen(1, Filename, OpenMode.Input)
                    dong = LineInput(1)
                    If gLeft(dong, 5) = "{\rtf" Then
                        FormatFile = "RichTextFormat"
                        FileClose(1)
                    Else
                        FormatFile = "Text"
                        FileClose(1)
                    End If
                    ' Unlike the Open menu, a file opened from the command line is not added to
                    ' the recent list.
                    fs = New IO.FileStream(Filename, IO.FileMode.Open, IO.FileAccess.Read)
                    If FormatFile = "Text" Then
                        rtfText.LoadFile(fs, RichTextBoxStreamType.PlainText)
                    End If
                    If FormatFile = "RichTextFormat" Then
                        rtfText.LoadFile(fs, RichTextBoxStreamType.RichText)
                    End If
                    Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & Filename
                    fs.Close()

            End Select


        End If

    End Sub

    ''' <summary>
    ''' Called by the framework on every resize and also directly from Load. The editor sits at Left
    ''' 7, with Top 50 when mnuThanhcongcu is checked and 25 when it is not. Its width stops at the
    ''' splitter when tbProperties is checked and is otherwise the form width minus 20.
    ''' </summary>
    Private Sub frmDocument_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize

        On Error Resume Next
        If mnuThanhcongcu.Checked = True Then
            rtfText.Top = 50
        Else
            rtfText.Top = 25
        End If
        rtfText.Left = 7
        split.Visible = tbProperties.Checked
        If tbProperties.Checked = True Then
            rtfText.Width = split.Location.X + split.Panel1.Width - 7
        Else
            rtfText.Width = Me.Width - 20
        End If

        ' The height starts from Me.Height - 110. It gains 22 when mnuThanhtrangthai is unchecked
        ' and 25 when mnuThanhcongcu is unchecked; the 25 matches the Top shift of 50 to 25. For a
        ' 700-pixel form with both unchecked: 700 - 110 + 22 + 25 = 637.
        If mnuThanhcongcu.Checked = True And mnuThanhtrangthai.Checked = True Then rtfText.Height = Me.Height - 110
        If mnuThanhcongcu.Checked = True And mnuThanhtrangthai.Checked = False Then rtfText.Height = Me.Height - 110 + 22
        If mnuThanhcongcu.Checked = False And mnuThanhtrangthai.Checked = True Then rtfText.Height = Me.Height - 110 + 25
        If mnuThanhcongcu.Checked = False And mnuThanhtrangthai.Checked = False Then rtfText.Height = Me.Height - 110 + 22 + 25

    End Sub

    ''' <summary>
    ''' Clears the editor and restores the default title. sFile and the recent list are left
    ''' unchanged.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        rtfText.Clear()
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Survey Data Processing"
    End Sub

    ''' <summary>
    ''' Any error after the dialog opens, whether from reading the first line, loading the stream or
    ''' anything else, jumps to Errorhandler. That handler always shows the same message that the
    ''' file is in use by another program.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        'OPEN FILE

        On Error GoTo Errorhandler
        Dim fs As IO.FileStream = Nothing
        With dlgCommonDialogOpen
            .Title = "Hộp thoại mở tệp tin văn bản"
            .Filter = "Tệp dữ liệu (*.SL,*.KQ)|*.SL;*.KQ|Tệp văn bản (*.TXT)|*.TXT|Tệp định dạng (*.DOC,*.RTF)|*.doc;*.rtf|Tất cả các tệp (*.*)|*.*"
            .FilterIndex = 5
            ' Cancel keeps the name of the file opened last, so the dialog's answer ends it.
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            If Trim(.FileName) <> "" Then
                sFile = .FileName
                FileOpen(1, sFile, OpenMode.Input)
                dong = LineInput(1)
                If gLeft(dong, 5) = "{\rtf" Then
                    FormatFile = "RichTextFormat"
                    FileClose(1)
                Else
                    FormatFile = "Text"
                    FileClose(1)
                End If
                ' The path is added to the recent list before the stream is opened, so a file that
                ' then fails to load still appears in the list.
                mruList.AddItem(dlgCommonDialogOpen.FileName)
                fs = New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
                If FormatFile = "Text" Then
                    rtfText.LoadFile(fs, RichTextBoxStreamType.PlainText)
                End If
                If FormatFile = "RichTextFormat" Then
                    rtfText.LoadFile(fs, RichTextBoxStreamType.RichText)
                End If
                Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
                fs.Close()
            End If
        End With

        Exit Sub

' Closes file number 1 and, if it was created, the stream, so neither handle is left open after a
' failed load.
Errorhandler:
        MsgBox("Tệp tin " & System.IO.Path.GetFileName(sFile) & " đang được mở bởi chương trình khác", MsgBoxStyle.Exclamation, "Cảnh báo")
        FileClose(1)
        If fs IsNot Nothing Then fs.Close()
    End Sub

    ''' <summary>
    ''' Opens a file picked from the recent menu with the same first-line check as the Open menu.
    ''' This handler has no error trap of its own, so a missing or locked file raises its error out
    ''' of the event handler. Me.Select then activates the form after the text is loaded.
    ''' </summary>
    Private Sub MruFileClicked(ByVal mruPath As String) Handles mruList.mruItemClick

        sFile = mruPath
        FileOpen(1, sFile, OpenMode.Input)
        dong = LineInput(1)
        If gLeft(dong, 5) = "{\rtf" Then
            FormatFile = "RichTextFormat"
            FileClose(1)
        Else
            FormatFile = "Text"
            FileClose(1)
        End If

        Dim fs As New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)
        If FormatFile = "Text" Then
            rtfText.LoadFile(fs, RichTextBoxStreamType.PlainText)
        End If
        If FormatFile = "RichTextFormat" Then
            rtfText.LoadFile(fs, RichTextBoxStreamType.RichText)
        End If
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        fs.Close()

        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile

        Me.Select()
    End Sub


    ''' <summary>
    ''' Me.Close raises FormClosing, which saves the recent list and the window size.
    ''' </summary>
    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

End Class
