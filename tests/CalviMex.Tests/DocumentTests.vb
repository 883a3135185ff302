' The CalviMex main window's jobs: documents, editing, find and replace, printing, start-up files,
' splash and licence form, through frmDocument's own menus and forms.
Imports System.Drawing
Imports CalviMex

Public Class DocumentTests

    ''' <summary>
    ''' Every temporary file of these tests goes under this one folder in the system temp path, and
    ''' TempFile is given it each time.
    ''' </summary>
    Private Shared ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "document-tests")

    ''' <summary>Reads a file into the editor as the program does on every open.</summary>
    Private Shared Function Opened(ByVal name As String) As List(Of String)
        ' Returns the messages TypeIn collected while the open dialog was answered with the name,
        ' so a caller can check warnings such as the locked-file one.
        Return TypeIn(name, Sub() Menu("mnuFileOpen").PerformClick())
    End Function

    <Fact>
    Public Sub DocumentsOpenSaveAndSaveAsAndRecentListSurvivesRestart()
        Dim f = Doc()
        Dim txt = TempFile(Dir, "open.txt", "Hello world")
        Dim rtf = TempFile(Dir, "open.rtf", "{\rtf1\ansi {\b Bold} text\par}")
        ' Deleted first so that the StartsWith check below reads what this run wrote; File.Delete
        ' raises nothing when the file is absent.
        Dim saved = Path.Combine(Dir, "saved.rtf")
        File.Delete(saved)
        ' Open: plain text, then RTF (told apart by its first line).
        Opened(txt)
        Assert.Equal("Hello world", f.rtfText.Text.Trim())
        ' After an open the title ends with the file's full path.
        Assert.EndsWith(txt, f.Text)
        Opened(rtf)
        Assert.Equal("Bold text", f.rtfText.Text.Trim())
        ' Save as RTF under a new name, the format chosen in frmFormatFile.
        Answer(Sub() Menu("mnuSaveAs").PerformClick(), Function(d) If(TypeOf d Is frmFormatFile, ClickButton(d, "Có định dạng"), TypeFile(d, saved)))
        Assert.StartsWith("{\rtf", File.ReadAllText(saved))
        Assert.EndsWith(saved, f.Text)
        ' Save over the same file as plain text: no file dialog, only the format choice.
        f.rtfText.Text = "Changed"
        Dim seen = Answer(Sub() Menu("mnuSave").PerformClick(), Function(d) TypeOf d Is frmFormatFile AndAlso ClickButton(d, "Không định dạng"))
        ' Exactly one dialog means Save on an already named document showed no file dialog.
        Assert.Single(seen)
        Assert.Equal("Changed", File.ReadAllText(saved).Trim())
        ' Recent list: newest first; it is written to Documents/CalviMex/Document.xml on close and read back on start.
        Assert.Equal("1 " & saved, CType(Menu("RecentToolStripMenuItem"), ToolStripMenuItem).DropDownItems(0).Text)
        Done(f)
        ' This check has to come after Done, because the list file is only written when the window
        ' closes.
        Assert.Contains(saved, File.ReadAllText(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "CalviMex", "Document.xml")))
        f = Doc()
        Dim recent = CType(Menu("RecentToolStripMenuItem"), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripItem)().ToList()
        ' Tags hold full paths, newest first: txt was opened first, then rtf, then saved was
        ' written, so the order is saved, rtf, txt.
        Assert.Equal({saved, rtf, txt}, recent.Take(3).Select(Function(m) CStr(m.Tag)).ToArray())
        f.rtfText.Clear()
        ' The third item is the plain text file, and clicking it reloads that text into the
        ' cleared editor.
        recent(2).PerformClick()
        Assert.Equal("Hello world", f.rtfText.Text.Trim())
    End Sub

    <Fact>
    Public Sub SideFileBrowserOpensTheFileOnDoubleClickAfterYes()
        Dim f = Doc()
        Dim txt = TempFile(Dir, "browse.txt", "From the browser")
        ' Declared As Object so that Dir1 and File1 are reached by late binding.
        Dim browser As Object = f ' its Drive/Dir/File lists come from the VB6-compatibility stand-in
        browser.Dir1.Path = Dir
        ' Setting the directory list's path moves the file list to the same folder.
        Assert.Equal(Dir, browser.File1.Path)
        browser.File1.SelectedIndex = browser.File1.Items.IndexOf("browse.txt")
        f.rtfText.Clear()
        ' Enter in the file list opens it like a double-click, after "Ban muon mo lai tap tin cu?" is answered.
        Dim list As Control = browser.File1
        ' OnKeyPress is protected, so reflection raises it; ChrW(13) is the Enter key.
        Dim seen = Answer(Sub() list.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {New KeyPressEventArgs(ChrW(13))}), Function(d) ClickButton(d, "Yes"))
        ' Each entry in seen is a dialog's caption and text joined by ": ".
        Assert.Equal({"Mo tap tin: Ban muon mo lai tap tin cu?"}, seen)
        Assert.Equal("From the browser", f.rtfText.Text.Trim())
        Assert.EndsWith("browse.txt", f.Text)
    End Sub

    <Fact>
    Public Sub OpenAndSaveGiveTheirMessagesForALockedOrExistingFileOrCancel()
        Dim f = Doc()
        Dim locked = TempFile(Dir, "locked.txt", "x")
        ' With FileShare.None no other open can read or write the file until the Using block ends.
        Using hold As New FileStream(locked, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Dim seen = Opened(locked)
            Assert.Contains("Cảnh báo: Tệp tin locked.txt đang được mở bởi chương trình khác", seen)
            ' Save as over it fails: the error is shown and the title does not name it.
            seen = Answer(Sub() Menu("mnuSaveAs").PerformClick(), Function(d) If(TypeOf d Is frmFormatFile, ClickButton(d, "Không định dạng"), ClickButton(d, "Yes", "OK") OrElse TypeFile(d, locked)))
            Assert.Contains(seen, Function(s) s.StartsWith("Cảnh báo: "))
            ' Neither the failed open nor the failed save puts the locked file's name into the
            ' title.
            Assert.DoesNotContain("locked.txt", f.Text)
        End Using
        ' Save as over an existing file asks first (after the file dialog's own question); No keeps the file.
        Dim existing = TempFile(Dir, "existing.txt", "keep")
        f.rtfText.Text = "new text"
        ' The dialog captioned "Thông báo" is the program's own overwrite question and gets No;
        ' the file dialog's confirmation gets OK or the name.
        Dim asked = Answer(Sub() Menu("mnuSaveAs").PerformClick(), Function(d) If(d.Text = "Thông báo", ClickButton(d, "No"), ClickButton(d, "OK") OrElse TypeFile(d, existing)))
        Assert.Contains("Thông báo: Tệp tin " & existing & " đã tồn tại. Bạn có ghi đè không ?", asked)
        Assert.Equal("keep", File.ReadAllText(existing).Trim())
        ' Cancelling Save as saves nothing and keeps the title.
        Dim title = f.Text
        ' The save dialog is the only dialog shown, and Cancel closes it.
        Assert.Equal({"Hộp thoại lưu tệp tin "}, Answer(Sub() Menu("mnuSaveAs").PerformClick(), Function(d) ClickButton(d, "Cancel")))
        Assert.Equal(title, f.Text)
        ' Cancelling Open after an earlier open loads nothing again: the edited text stays.
        Opened(existing)
        f.rtfText.Text = "edited"
        Assert.Equal({"Hộp thoại mở tệp tin văn bản"}, Answer(Sub() Menu("mnuFileOpen").PerformClick(), Function(d) ClickButton(d, "Cancel")))
        Assert.Equal("edited", f.rtfText.Text)
    End Sub

    <Fact>
    Public Sub EditAndFormatTheSelection()
        Dim f = Doc()
        Menu("mnuFileNew").PerformClick()
        f.rtfText.Text = "alpha beta gamma"
        ' Selects "alpha", the first five characters.
        f.rtfText.Select(0, 5)
        Menu("tbBold").PerformClick()
        Menu("tbItalic").PerformClick()
        Menu("tbUnderline").PerformClick()
        ' The three toggles combine on the same selection, so the style is all three flags Or-ed
        ' together.
        Assert.Equal(FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline, f.rtfText.SelectionFont.Style)
        Menu("tbCenter").PerformClick()
        Assert.Equal(HorizontalAlignment.Center, f.rtfText.SelectionAlignment)
        Assert.True(CType(Menu("tbCenter"), ToolStripButton).Checked)
        ' Setting the combo's Text applies the size to the selection without any further click.
        CType(Menu("Tool_CboFontSize"), ToolStripComboBox).Text = "20"
        Assert.Equal(20.0F, f.rtfText.SelectionFont.Size)
        ' Font dialog: closed without a choice, the selection keeps its font.
        Dim seen = CloseDialogs(Sub() Menu("mnuDoiphongchu").PerformClick())
        Assert.Single(seen)
        Assert.Equal(20.0F, f.rtfText.SelectionFont.Size)
        ' Copy, cut and paste through the clipboard; Paste is enabled only when it holds text.
        Clipboard.Clear()
        ' Paste's Enabled state is checked again when the Edit menu opens, so the menu is opened
        ' before each check.
        Menu("mnuSoanthao").PerformClick()
        Assert.False(Menu("mnuDan").Enabled)
        Menu("mnuSaochep").PerformClick()
        Menu("mnuSoanthao").PerformClick()
        Assert.True(Menu("mnuDan").Enabled)
        ' Selects "beta"; cutting it leaves two spaces between "alpha" and "gamma".
        f.rtfText.Select(6, 4)
        Menu("mnuCat").PerformClick()
        Assert.Equal("alpha  gamma", f.rtfText.Text)
        Menu("mnuUndo").PerformClick()
        Assert.Equal("alpha beta gamma", f.rtfText.Text)
        Menu("mnuRedo").PerformClick()
        Assert.Equal("alpha  gamma", f.rtfText.Text)
        f.rtfText.Select(f.rtfText.TextLength, 0)
        ' The clipboard now holds "beta" from the cut, not "alpha" from the copy, so the paste
        ' appends "beta" at the caret at the end.
        Menu("mnuDan").PerformClick()
        Assert.Equal("alpha  gammabeta", f.rtfText.Text.TrimEnd())
        ' Select all, and the status bar line counter.
        f.rtfText.Text = "one" & vbLf & "two"
        Menu("mnuBoidentatca").PerformClick()
        Assert.Equal(f.rtfText.Text, f.rtfText.SelectedText.TrimEnd())
        ' The counter shows the caret's line over the line count: "one" and "two" are split by
        ' vbLf into two lines, and the caret is on the first.
        Assert.Equal("Dòng thứ : 1 / 2", Menu("Stt_LblRow").Text)
    End Sub

    <Fact>
    Public Sub FindFindNextReplaceAndReplaceAll()
        Dim f = Doc()
        f.rtfText.Text = "one two one two ONE"
        ' The caret at 0 makes the search start at the beginning of the text.
        f.rtfText.Select(0, 0)
        Menu("mnuTimkiem").PerformClick()
        Dim find = CType(OpenForm("frmFind"), frmFind)
        find.txtSearchTerm.Text = "two"
        find.btnFind.PerformClick()
        ' The first "two" starts at index 4, and Find next reaches the second one at 12.
        Assert.Equal(4, f.rtfText.SelectionStart)
        Menu("mnuTimtiep").PerformClick()
        Assert.Equal(12, f.rtfText.SelectionStart)
        ' A third Find next finds no further match and reports that the whole text was searched.
        Assert.Equal({"Thông báo: Đã tìm hết văn bản"}, CloseDialogs(Sub() Menu("mnuTimtiep").PerformClick()))
        find.txtSearchTerm.Text = "six"
        Assert.Equal({"Thông báo: Chuỗi tìm: 'six' không thấy"}, CloseDialogs(Sub() find.btnFind.PerformClick()))
        find.txtSearchTerm.Text = ""
        ' An empty search term disables the Find button.
        Assert.False(find.btnFind.Enabled)
        find.Close()
        ' Find and replace: the selected word is the search text.
        f.rtfText.Select(0, 3)
        Menu("mnuTimvaThay").PerformClick()
        Dim repl = CType(OpenForm("frmReplace"), frmReplace)
        Assert.Equal("one", repl.txtSearchTerm.Text)
        repl.txtReplacementText.Text = "1"
        ' The selected "one" becomes "1", giving "1 two one two ONE", and the next "one" at index
        ' 6 is selected.
        repl.btnReplace.PerformClick()
        Assert.Equal("1 two one two ONE", f.rtfText.Text)
        Assert.Equal(6, f.rtfText.SelectionStart)
        Dim seen = CloseDialogs(Sub() repl.btnReplaceAll.PerformClick())
        ' Replace all counts 2: the lowercase "one" and "ONE", so the match ignores case.
        Assert.Equal({"Thông báo: Đã thay thế 2 chuỗi"}, seen)
        Assert.Equal("1 two 1 two 1", f.rtfText.Text)
        Done(repl)
    End Sub

    <Fact>
    Public Sub PageSetupPreviewAndPrint()
        Dim f = Doc()
        f.rtfText.Text = "Printed line"
        ' Page setup: frmPageSetup (margins in mm, orientation), then the page-setup dialog.
        Dim held As String = Nothing
        Dim seen = Answer(Sub() Menu("mnuPageSetup").PerformClick(), Function(d)
                                                                            Dim ps = TryCast(d, frmPageSetup)
                                                                            ' Only frmPageSetup is answered here; any other
                                                                            ' dialog, such as the page-setup dialog after it,
                                                                            ' gets False.
                                                                            If ps Is Nothing Then Return False
                                                                            ' A margin past the bar's 100 mm is held at 100.
                                                                            ps.txtTren.Text = "150" : held = ps.txtTren.Text
                                                                            ps.txtTrai.Text = "20"
                                                                            ps.optNgang.Checked = True
                                                                            ps.Command1.PerformClick()
                                                                            Return True
                                                                        End Function)
        Assert.Equal("Thiết lập trang in", seen(0))
        Assert.Equal("100", held)
        ' The main window is enabled again once frmPageSetup has closed.
        Assert.True(f.Enabled)
        ' Preview and print: with no printer installed Mono's printing answers "No printers are installed."
        Dim noPrinter = Printing.PrinterSettings.InstalledPrinters.Count = 0
        seen = CloseDialogs(Sub() Menu("mnuPrintPreview").PerformClick())
        Assert.Equal(noPrinter, seen.Any(Function(m) m.EndsWith("No printers are installed.")))
        seen = Answer(Sub() Menu("mnuPrint").PerformClick(), Function(d) ClickButton(d, "Print", "OK"))
        Assert.Equal(noPrinter, seen.Any(Function(m) m.EndsWith("No printers are installed.")))
        ' The page the preview and the printer are given: PrintDocument1_PrintPage draws the text.
        Using page As New Bitmap(850, 1100), g = Graphics.FromImage(page)
            g.Clear(Color.White)
            Dim e As New Printing.PrintPageEventArgs(g, New Rectangle(100, 100, 650, 900), New Rectangle(0, 0, 850, 1100), Nothing)
            ' The PrintPage handler is private, so it is invoked through reflection with the
            ' form's PrintDocument1.
            f.GetType().GetMethod("PrintDocument1_PrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.PrintDocument1, e})
            ' One short line fits on a single page, so no further page is asked for.
            Assert.False(e.HasMorePages)
            ' Scans 200 pixels along row 110 from the left margin; any pixel darker than 0.5
            ' brightness shows that text was drawn near the top-left margin.
            Assert.Contains(Enumerable.Range(0, 200).Select(Function(x) page.GetPixel(100 + x, 110).GetBrightness()), Function(b) b < 0.5)
        End Using
    End Sub

    ''' <summary>Starts a new main window as the program starts with this file named on its command line.</summary>
    Private Shared Function StartWith(ByVal fileName As String) As frmDocument
        Dim app = CalviMex.My.MyProject.Application
        Dim args = app.CommandLineArgs
        ' InternalCommandLine is non-public, so it is replaced by reflection with a one-item
        ' argument list.
        Dim line = app.GetType().GetProperty("InternalCommandLine", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        line.SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)({fileName}))
        Try
            Dim f As New frmDocument
            f.Show()
            ' Pump lets the form's start-up code run while the swapped command line is still in
            ' place.
            Pump()
            Return f
        Finally
            ' The original arguments are put back in Finally, so later tests see them even if the
            ' form fails to start.
            line.SetValue(app, args)
        End Try
    End Function

    <Theory>
    <InlineData("start.txt", "Hello from the command line", "frmDocument")>
    <InlineData("start.DC", "LuoiDC" & vbLf & "2 4" & vbLf & "A1 10.000" & vbLf & "A2 12.000" & vbLf & "A1 P1 0.512 1.2" & vbLf & "P1 P2 0.734 0.8" & vbLf & "P2 A2 0.756 1.5" & vbLf & "A1 P2 1.245 1.6", "frmBsdcpt")>
    <InlineData("start.XY", "WGS84 (XY)" & vbLf & "P1 2330000.123 585000.456" & vbLf & "P2 2330100.000 585100.000", "frmCDWGS84VN2000")>
    Public Sub FileOnTheCommandLineOpensInTheFormItsExtensionNames(ByVal name As String, ByVal text As String, ByVal form As String)
        ' The file's extension decides which form the start-up code opens it in.
        Dim fileName = TempFile(Dir, name, text)
        Dim f = StartWith(fileName)
        Try
            Select Case form
                Case "frmDocument"
                    Assert.Equal("Hello from the command line", f.rtfText.Text.Trim())
                    ' The title ends with " - Đang mở tệp " followed by the full path.
                    Assert.EndsWith(" - Đang mở tệp " & fileName, f.Text)
                Case "frmBsdcpt"
                    Dim bs = CType(OpenForm(form), frmBsdcpt)
                    Assert.Equal("LuoiDC", bs.txttenluoi.Text)
                    ' Row 1 of Bang1 is the second known point, A2 at 12.000; row 3 of Bang2 is
                    ' the fourth observation line.
                    Assert.Equal({"A2", "12.000"}, {bs.Bang1.Rows(1).Cells(0).Value, bs.Bang1.Rows(1).Cells(1).Value})
                    Assert.Equal({"A1", "P2", "1.245", "1.6"}, Enumerable.Range(0, 4).Select(Function(c) CStr(bs.Bang2.Rows(3).Cells(c).Value)).ToArray())
                    ' The opened file also heads that form's own recent list.
                    Assert.Equal("1 " & fileName, bs.RecentToolStripMenuItem.DropDownItems(0).Text)
                Case "frmCDWGS84VN2000"
                    Dim cd = CType(OpenForm(form), frmCDWGS84VN2000)
                    Assert.Equal({"P2", "2330100.000", "585100.000"}, Enumerable.Range(0, 3).Select(Function(c) CStr(cd.Table1.Rows(1).Cells(c).Value)).ToArray())
            End Select
            If form <> "frmDocument" Then
                ' Forms other than the main window are closed here, and the main window is closed
                ' in Finally.
                OpenForm(form).Close()
            End If
        Finally
            Done(f)
        End Try
    End Sub

    <Fact>
    Public Sub SplashShowsNameAndVersionWhileTheMainWindowLoads()
        Dim splash = CalviMex.My.MyProject.Forms.frmScreen
        Dim shown As String = Nothing
        ' The text is captured the moment the splash becomes visible, because the form is disposed
        ' once loading ends.
        AddHandler splash.VisibleChanged, Sub() If splash.Visible Then shown = splash.Controls.Count & "|" & splash.lbTen.Text & "|" & splash.lbVersion.Text
        Dim f As New frmDocument
        f.Show()
        Pump()
        Dim info = CalviMex.My.MyProject.Application.Info ' the program's own assembly when it runs as CalviMex.exe
        ' Expected: two controls, the assembly name, and "Version : " followed by major, minor and
        ' build.
        Assert.Equal("2|" & info.AssemblyName & "|Version : " & info.Version.Major & "." & info.Version.Minor & "." & info.Version.Build, shown)
        Assert.True(splash.IsDisposed)
        Done(f)
    End Sub

    <Fact>
    Public Sub LicenceFormShowsThisMachinesCodeAndRefusesAWrongOne()
        Dim f = Doc()
        ' GetValue returns Nothing when the value is absent, and that case is restored by deleting
        ' the value.
        Dim before = Microsoft.Win32.Registry.GetValue("HKEY_CURRENT_USER\Software\App\CalviMex", "SerialInput", Nothing)
        Dim code As String = Nothing, animated As Boolean
        Try
            Dim seen = Answer(Sub() Menu("mnuVeBanquyen").PerformClick(), Function(d)
                                                                                  Dim dk = TryCast(d, frmDangky)
                                                                                  If dk Is Nothing Then Return False
                                                                                  ' The machine code is read before anything is typed.
                                                                                  code = dk.txtSerialPC.Text
                                                                                  ' Timer1 moves the Image2 array on, one picture a second.
                                                                                  Dim t0 = Now
                                                                                  ' Events are pumped for at most three seconds so
                                                                                  ' that Timer1 can tick; the loop stops as soon as
                                                                                  ' the second picture shows.
                                                                                  Do While Not dk._Image2_1.Visible AndAlso (Now - t0).TotalSeconds < 3
                                                                                      Application.DoEvents()
                                                                                  Loop
                                                                                  ' Counts as animated only if the second picture
                                                                                  ' shows and the first is hidden.
                                                                                  animated = dk._Image2_1.Visible AndAlso Not dk._Image2_0.Visible
                                                                                  dk.txtSerialInput.Text = "1234-5678-9012-3456"
                                                                                  dk.cmdDangky.PerformClick()
                                                                                  ' cmdBoqua closes the form after the refused code.
                                                                                  dk.cmdBoqua.PerformClick()
                                                                                  Return True
                                                                              End Function)
            Assert.Contains("Thông báo: Mã nhận chưa đúng, đề nghị nhập lại.", seen)
            ' The machine code is four groups of digits joined by hyphens.
            Assert.Matches("^\d+-\d+-\d+-\d+$", code)
            Assert.True(animated)
            ' The wrong code leaves no serial recognised.
            Assert.False(FindSerial())
            Assert.True(f.Enabled)
        Finally
            ' What the user typed is stored in the registry: put back what was there.
            Using key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\App\CalviMex")
                ' DeleteValue with False raises nothing when the value is missing.
                If before Is Nothing Then key.DeleteValue("SerialInput", False) Else key.SetValue("SerialInput", before)
            End Using
        End Try
    End Sub

End Class
