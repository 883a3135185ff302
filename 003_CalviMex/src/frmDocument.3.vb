' Handles the document window's menu commands: saving the editor's text to a file, printing and
' previewing it, editing and formatting it, showing or hiding the toolbar and status bar, and
' opening the program's tool windows. Save and Save As both get a path, ask for a format through
' frmFormatFile, write rtfText in the chosen stream type, then add the path to mruList and put it
' in the window title. Plain Save reuses the path held in the title when the window already names
' a file. Printing shares PrintPageSettings with page setup and passes rtfText's text to the
' PrintPage handler through StringToPrint, which that handler shortens page by page and restores
' at the end. Most tool-window commands restore a minimized form, or else show it and bring it to
' the front.
Imports System.Drawing.Printing

Partial Class frmDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Saves rtfText. When the title is the startup title ending in "Survey Data Processing", no
    ''' file is named yet, so a save dialog asks for one. Any other title is taken to hold the path
    ''' after the "Đang mở tệp" prefix, and the text is written there without asking.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click

        ' A failing step is skipped and the steps after it still run; a save that throws is told
        ' below, before the file is listed.
        On Error Resume Next


        Dim sPhienBan As String = ""

        ' sPhienBan is the same prefix that a successful save writes into the title, so cutting
        ' its length off the title gives back the path.
        sPhienBan = "CalviMex " & My.Application.Info.Version.Major & "." &
                    My.Application.Info.Version.Minor & " - Đang mở tệp "

        If Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." &
                     My.Application.Info.Version.Minor &
                     " - Survey Data Processing" Then

            With dlgCommonDialogSave
                .Title = "Hộp thoại lưu tệp tin "
                .Filter = "Tệp dữ liệu (*.SL,*.KQ)|*.SL;*.KQ|Tệp văn bản (*.TXT)|*.TXT|Tệp định dạng (*.DOC,*.RTF)|*.doc;*.rtf|Tất cả các tệp (*.*)|*.*"
                ' FilterIndex counts from 1, so 2 preselects the *.TXT filter.
                .FilterIndex = 2

                ' Cancel ends the save with nothing written and the title unchanged.
                If .ShowDialog() <> DialogResult.OK Then Exit Sub

                'Chở thực hiện tiếp khi có tên tệp tin
                If Len(Trim(.FileName)) = 0 Then

                    Exit Sub

                Else

                    ' sFile is held outside this method and is set before the overwrite question,
                    ' so declining to overwrite still leaves it holding the newly chosen path.
                    sFile = .FileName


                    ' Dir returns the file name when the path exists and "" when it does not, so
                    ' the overwrite question appears only for an existing file.
                    If Dir(sFile) <> "" Then
                        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, which is the value of
                        ' YesNoCancel, so the box shows Yes, No and Cancel. Only Yes continues; No
                        ' or Cancel ends the save.
                        If MsgBox("Tệp tin " & sFile & " đã tồn tại. Bạn có ghi đè không ?",
                                  MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or
                                  MsgBoxStyle.Question, "Thông báo") <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                End If
            End With

            ' The format form is modal, and FormatFile is read after it closes. "Text" writes
            ' plain text, "RichTextFormat" writes RTF, and any other value writes nothing, though
            ' the path is still listed and put in the title below.
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần lưu."
            frmFormatFile.ShowDialog()

            If FormatFile = "Text" Then
                ' PlainText drops all formatting, whatever extension was chosen in the dialog.
                rtfText.SaveFile(sFile, RichTextBoxStreamType.PlainText)
            End If

            If FormatFile = "RichTextFormat" Then
                rtfText.SaveFile(sFile, RichTextBoxStreamType.RichText)
            End If

        Else
            ' The title is expected to be sPhienBan followed by the path. The count passed is the
            ' title length minus the prefix length. With version 2.1 the prefix "CalviMex 2.1 -
            ' Đang mở tệp " is 27 characters, so a 35-character title leaves an 8-character path.
            sFile = gRight(Me.Text, Len(Me.Text) - Len(sPhienBan))

            ' Same format step as above, writing to the path recovered from the title.
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần lưu."
            frmFormatFile.ShowDialog()

            If FormatFile = "Text" Then
                rtfText.SaveFile(sFile, RichTextBoxStreamType.PlainText)
            End If

            If FormatFile = "RichTextFormat" Then
                rtfText.SaveFile(sFile, RichTextBoxStreamType.RichText)
            End If

        End If
        ' A save that failed is told, and the file is not listed or named in the title.
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If

        'Đưa vào danh sách Viewer mos file gần đây
        mruList.AddItem(sFile)
        'Đặt về tên Form
        Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." &
                          My.Application.Info.Version.Minor &
                     " - Đang mở tệp " & sFile
    End Sub
    ''' <summary>
    ''' Always asks for a path, whatever the title holds, then follows the same steps as Save. Here
    ''' errors are caught by the Try block around the write, not by On Error.
    ''' </summary>
    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        With Me

            If Me Is Nothing Then Exit Sub

            With dlgCommonDialogSave
                .Title = "Hộp thoại lưu tệp tin "
                .Filter = "Tệp dữ liệu (*.SL,*.KQ)|*.SL;*.KQ|Tệp văn bản (*.TXT)|*.TXT|Tệp định dạng (*.DOC,*.RTF)|*.doc;*.rtf|Tất cả các tệp (*.*)|*.*"
                .FilterIndex = 2

                ' Sets the name shown in the dialog. Cancel keeps that name, so the check below cannot
                ' see a cancel: the dialog's answer ends it.
                .FileName = "Tệp tin "
                If .ShowDialog() <> DialogResult.OK Then Exit Sub

                'Chở thực hiện tiếp khi có tên tệp tin
                If Len(Trim(.FileName)) = 0 Then

                    Exit Sub

                Else

                    sFile = .FileName


                    If Dir(sFile) <> "" Then
                        ' Same Yes, No and Cancel box as in Save; only Yes continues.
                        If MsgBox("Tệp tin " & sFile & " đã tồn tại. Bạn có ghi đè không ?",
                                  MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or
                                  MsgBoxStyle.Question, "Thông báo") <> MsgBoxResult.Yes Then
                            Exit Sub
                        End If
                    End If
                End If
            End With

            If dlgCommonDialogSave.FileName <> "" Then

                frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần lưu."
                frmFormatFile.ShowDialog()

                ' Only the write is guarded. A failure shows the message and leaves the recent
                ' list and the title as they were.
                Try
                    If FormatFile = "Text" Then
                        .rtfText.SaveFile(sFile, RichTextBoxStreamType.PlainText)
                    End If

                    If FormatFile = "RichTextFormat" Then
                        .rtfText.SaveFile(sFile, RichTextBoxStreamType.RichText)
                    End If
                Catch ex As Exception
                    ' A save that failed is told, and the file is not listed or named in the title.
                    MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Cảnh báo")
                    Exit Sub
                End Try

            End If

            'Đưa vào danh sách Viewer mos file gần đây
            mruList.AddItem(sFile)
            'Đặt về tên Form
            .Text = "CalviMex " & My.Application.Info.Version.Major & "." &
                          My.Application.Info.Version.Minor &
                     " - Đang mở tệp " & sFile
        End With
    End Sub

    ''' <summary>
    ''' Copies the page settings and the full text into the shared print state, then prints through
    ''' PrintDocument1 only when the print dialog returns OK. Any exception, including one raised
    ''' before the dialog opens, is shown in a message box.
    ''' </summary>
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Dim DialogResult As DialogResult
        Try
            Dim RtfFont As New Font(rtfText.SelectionFont.Name, rtfText.SelectionFont.SizeInPoints)

            ' Choices made in Page Setup reach the document here, because PrintPageSettings is the
            ' object the page setup dialog edits.
            PrintDocument1.DefaultPageSettings = PrintPageSettings

            ' StringToPrint is cut down page by page in PrintDocument1_PrintPage, so it is
            ' refilled from the editor before every print.
            StringToPrint = rtfText.Text

            PrintDialog1.Document = PrintDocument1
            DialogResult = PrintDialog1.ShowDialog

            If DialogResult = DialogResult.OK Then
                ' Print raises PrintPage once per page until the handler sets HasMorePages to
                ' False.
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' frmPageSetup is shown modally first, and then the standard page setup dialog edits
    ''' PrintPageSettings. Nothing reaches PrintDocument1 until print or preview copies those
    ''' settings over.
    ''' </summary>
    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click
        frmPageSetup.ShowDialog()
        Try
            Dim RtfFont As New Font(rtfText.SelectionFont.Name, rtfText.SelectionFont.SizeInPoints)
            PageSetupDialog1.PageSettings = PrintPageSettings
            PageSetupDialog1.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
        Try
            Dim RtfFont As New Font(rtfText.SelectionFont.Name, rtfText.SelectionFont.SizeInPoints)

            PrintDocument1.DefaultPageSettings = PrintPageSettings
            StringToPrint = rtfText.Text

            ' Preview runs the same PrintPage handler. Because the last page restores
            ' StringToPrint, a print started from the preview window begins again at the top.
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the part of StringToPrint that fits inside the margins and keeps the rest for the next
    ''' call. The text is drawn as plain text in a single font.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim charsFit As Integer
        Dim linesFit As Integer

        Dim AFormat As New StringFormat()

        ' Every page uses the font of the current selection, and only rtfText.Text is drawn, so
        ' the rich-text formatting is not printed. A selection over several fonts has none, and the
        ' editor's font is used.
        Dim RtfFont As New Font(If(rtfText.SelectionFont, rtfText.Font).Name, If(rtfText.SelectionFont, rtfText.Font).SizeInPoints)
        ' Text is laid out within the margin rectangle, so the margins set in page setup bound
        ' each page.
        Dim PrintRect As New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top,
                                       e.MarginBounds.Width, e.MarginBounds.Height)
        Dim PrintSize As New SizeF(e.MarginBounds.Width, e.MarginBounds.Height)

        Dim lineHeight As Single = RtfFont.GetHeight(e.Graphics())
        ' Word trimming makes the layout stop at a whole word, so charsFit ends at a word boundary
        ' rather than in the middle of a word when the page fills.
        AFormat.Trimming = StringTrimming.Word
        ' MeasureString lays the remaining text into the margin size and reports through charsFit
        ' how many characters fit. Suppose the margins hold 1,800 of 5,000 remaining characters:
        ' page 1 draws characters 0 to 1,799, StringToPrint becomes the other 3,200, HasMorePages
        ' is True, and the next call starts from there.
        e.Graphics.MeasureString(StringToPrint, RtfFont, PrintSize, AFormat,
                                 charsFit, linesFit)
        Dim sOutput As String
        sOutput = StringToPrint.Substring(0, charsFit)

        ' The format and rectangle match those used for the measurement, so the text drawn is the
        ' text that was counted.
        e.Graphics.DrawString(sOutput, RtfFont, Brushes.Black, PrintRect, AFormat)

        ' With empty text charsFit is 0, the test fails, and the job ends after one blank page.
        If charsFit < StringToPrint.Length Then
            StringToPrint = StringToPrint.Substring(charsFit)
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            ' Restoring the full text leaves the shared string ready for another pass over the
            ' whole document, for example when the preview window prints.
            StringToPrint = Me.rtfText.Text
        End If
    End Sub
    ''' <summary>
    ''' Runs when the Edit menu opens. Paste is enabled only when the clipboard holds text; GetText
    ''' returns "" when it holds none.
    ''' </summary>
    Public Sub mnuSoanthao_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuSoanthao.Click

        If My.Computer.Clipboard.GetText = "" Then
            mnuDan.Enabled = False
        Else
            mnuDan.Enabled = True
        End If

    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        rtfText.Undo()
    End Sub

    Private Sub mnuRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRedo.Click
        rtfText.Redo()
    End Sub

    Public Sub mnuCat_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuCat.Click

        ' With Resume Next, a failed clipboard operation does nothing and shows no message.
        On Error Resume Next

        rtfText.Cut()

    End Sub

    Public Sub mnuSaochep_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuSaochep.Click

        On Error Resume Next

        ' The clipboard is emptied first, and then Copy puts the selection on it.
        My.Computer.Clipboard.Clear()
        rtfText.Copy()

    End Sub

    Public Sub mnuDan_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuDan.Click

        On Error Resume Next

        rtfText.Paste()

    End Sub

    Public Sub mnuDoiphongchu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuDoiphongchu.Click
        On Error Resume Next


        ' The font dialog starts from the selection's font name and size. When the selection spans
        ' several fonts SelectionFont is Nothing, so these lines fail and Resume Next skips them.
        dlgCommonDialogFont.Font = Microsoft.VisualBasic.Compatibility.VB6.FontChangeName(dlgCommonDialogFont.Font, rtfText.SelectionFont.Name)
        dlgCommonDialogFont.Font = Microsoft.VisualBasic.Compatibility.VB6.FontChangeSize(dlgCommonDialogFont.Font, rtfText.SelectionFont.SizeInPoints)
        ' Cancel leaves the selection's font unchanged.
        If dlgCommonDialogFont.ShowDialog() <> DialogResult.OK Then Exit Sub 'Hiển thị hộp thoại font
        With rtfText
            ' Each FontChange call builds a new font from the current SelectionFont with one
            ' attribute replaced. Name, bold, italic, underline and size are applied in turn, and
            ' each step keeps the changes made before it.
            .SelectionFont = Microsoft.VisualBasic.Compatibility.VB6.FontChangeName(.SelectionFont, dlgCommonDialogFont.Font.Name)
            .SelectionFont = Microsoft.VisualBasic.Compatibility.VB6.FontChangeBold(.SelectionFont, dlgCommonDialogFont.Font.Bold)
            .SelectionFont = Microsoft.VisualBasic.Compatibility.VB6.FontChangeItalic(.SelectionFont, dlgCommonDialogFont.Font.Italic)
            .SelectionFont = Microsoft.VisualBasic.Compatibility.VB6.FontChangeUnderline(.SelectionFont, dlgCommonDialogFont.Font.Underline)
            .SelectionFont = Microsoft.VisualBasic.Compatibility.VB6.FontChangeSize(.SelectionFont, dlgCommonDialogFont.Font.Size)
        End With

        With rtfText
        End With

    End Sub

    Public Sub mnuBoidentatca_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuBoidentatca.Click

        ' A selection that starts at 0 and runs for Len(Text) characters covers the whole text; on
        ' empty text both values are 0.
        rtfText.SelectionStart = 0
        rtfText.SelectionLength = Len(rtfText.Text)
    End Sub

    Public Sub mnuTimkiem_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuTimkiem.Click

        frmFind.Show()

    End Sub

    Private Sub mnuTimtiep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimtiep.Click
        ' Calls the find form's own Find Next handler directly, so the search uses whatever that
        ' form currently holds.
        frmFind.btnFindNext_Click(sender, e)
    End Sub

    Public Sub mnuTimvaThay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimvaThay.Click

        frmReplace.Show()
    End Sub

    Public Sub mnuThanhcongcu_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuThanhcongcu.Click
        ' Shows or hides the toolbar and moves the editor to match. Shown puts rtfText at Top 50
        ' and 25 pixels shorter; hidden puts it at Top 25 and 25 pixels taller. Two clicks bring
        ' the height back to where it was.
        mnuThanhcongcu.Checked = Not mnuThanhcongcu.Checked
        Me.tbToolBar.Visible = mnuThanhcongcu.Checked
        If mnuThanhcongcu.Checked = True Then
            rtfText.Top = 50
            rtfText.Height -= 25
        Else
            rtfText.Top = 25
            rtfText.Height += 25
        End If
    End Sub

    Public Sub mnuThanhtrangthai_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuThanhtrangthai.Click
        ' The status bar works the same way with 22 pixels, changing only the editor's height.
        mnuThanhtrangthai.Checked = Not mnuThanhtrangthai.Checked
        Me.StatusStrip1.Visible = mnuThanhtrangthai.Checked
        If mnuThanhtrangthai.Checked = True Then
            rtfText.Height -= 22
        Else
            rtfText.Height += 22
        End If
    End Sub

    Public Sub mnuUoctinhluoidocaophuthuoc_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuUtdcpt.Click

        ' A minimized tool window is only restored. Otherwise Show opens it, and setting TopMost
        ' to True and then to False brings it in front of other windows without keeping it on top.
        ' Several handlers below follow the same pattern.
        If frmUtdcpt.WindowState = FormWindowState.Minimized Then
            frmUtdcpt.WindowState = FormWindowState.Normal
        Else
            frmUtdcpt.Show()
            frmUtdcpt.TopMost = True
            frmUtdcpt.TopMost = False
        End If

    End Sub

    Public Sub mnuBinhsailuoidocaophuthuoc_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuBsdcpt.Click

        If frmBsdcpt.WindowState = FormWindowState.Minimized Then
            frmBsdcpt.WindowState = FormWindowState.Normal
        Else
            frmBsdcpt.Show()
            frmBsdcpt.TopMost = True
            frmBsdcpt.TopMost = False
        End If

    End Sub

    Public Sub mnuUoctinhluoidocaotudo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuUtdctd.Click

        If frmUtdctd.WindowState = FormWindowState.Minimized Then
            frmUtdctd.WindowState = FormWindowState.Normal
        Else
            frmUtdctd.Show()
            frmUtdctd.TopMost = True
            frmUtdctd.TopMost = False
        End If

    End Sub

    Public Sub mnuBinhsailuoidocaotudo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuBsdctd.Click

        If frmBsdctd.WindowState = FormWindowState.Minimized Then
            frmBsdctd.WindowState = FormWindowState.Normal
        Else
            frmBsdctd.Show()
            frmBsdctd.TopMost = True
            frmBsdctd.TopMost = False
        End If

    End Sub

    Public Sub mnuUoctinhluoimatbangphuthuoc_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
              Handles mnuUtmbpt.Click

        If frmUtmbpt.WindowState = FormWindowState.Minimized Then
            frmUtmbpt.WindowState = FormWindowState.Normal
        Else
            frmUtmbpt.Show()
            frmUtmbpt.TopMost = True
            frmUtmbpt.TopMost = False
        End If

    End Sub

    Public Sub mnuBinhsailuoimatbangphuthuoc_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuBsmbpt.Click

        If frmBsmbpt.WindowState = FormWindowState.Minimized Then
            frmBsmbpt.WindowState = FormWindowState.Normal
        Else
            frmBsmbpt.Show()
            frmBsmbpt.TopMost = True
            frmBsmbpt.TopMost = False
        End If

    End Sub

    Public Sub mnuUoctinhluoimatbangtudo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuUtmbtd.Click

        If frmUtmbtd.WindowState = FormWindowState.Minimized Then
            frmUtmbtd.WindowState = FormWindowState.Normal
        Else
            frmUtmbtd.Show()
            frmUtmbtd.TopMost = True
            frmUtmbtd.TopMost = False
        End If

    End Sub

    Public Sub mnuBinhsailuoimatbangtudo_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
                Handles mnuBsmbtd.Click

        If frmBsmbtd.WindowState = FormWindowState.Minimized Then
            frmBsmbtd.WindowState = FormWindowState.Normal
        Else
            frmBsmbtd.Show()
            frmBsmbtd.TopMost = True
            frmBsmbtd.TopMost = False
        End If

    End Sub

    Private Sub mnuBientapGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBientapGPS.Click

        If frmBientapGPS.WindowState = FormWindowState.Minimized Then
            frmBientapGPS.WindowState = FormWindowState.Normal
        Else
            frmBientapGPS.Show()
            frmBientapGPS.TopMost = True
            frmBientapGPS.TopMost = False
        End If
    End Sub

    Private Sub mnuMakeGPS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMakeGPS.Click

        If frmMakeGPS.WindowState = FormWindowState.Minimized Then
            frmMakeGPS.WindowState = FormWindowState.Normal
        Else
            frmMakeGPS.Show()
            frmMakeGPS.TopMost = True
            frmMakeGPS.TopMost = False
        End If
    End Sub

    Public Sub mnuDanhgia_doondinh_moclun_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuDanhgia_doondinh_moclun.Click

        If frmCDDung.WindowState = FormWindowState.Minimized Then
            frmCDDung.WindowState = FormWindowState.Normal
        Else
            frmCDDung.Show()
            frmCDDung.TopMost = True
            frmCDDung.TopMost = False
        End If
    End Sub

    Private Sub mnuBSQTCDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBSQTCDN.Click

        ' Reuses the frmBsmbpt tool window under a different caption. The caption is set only when
        ' the form is not minimized, so restoring a minimized form keeps the caption it had, and
        ' the mnuBsmbpt handler never sets the caption back.
        If frmBsmbpt.WindowState = FormWindowState.Minimized Then
            frmBsmbpt.WindowState = FormWindowState.Normal
        Else
            frmBsmbpt.Show()
            frmBsmbpt.TopMost = True
            frmBsmbpt.TopMost = False
            frmBsmbpt.Text = "Chương trình bình sai lưới quan trắc chuyển dịch ngang"
        End If

    End Sub

    Private Sub mnuVematcatLun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVematcatLun.Click

    End Sub

    Public Sub mnuVeBieudolun_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuVeBieudolun.Click

        ' Shown without the restore step used by the other tool windows.
        frmBieudoLun.Show()

    End Sub

    Public Sub mnuDanhgia_doondinh_mocCDngang_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuDanhgia_doondinh_mocCDngang.Click

        If frmCDNgang.WindowState = FormWindowState.Minimized Then
            frmCDNgang.WindowState = FormWindowState.Normal
        Else
            frmCDNgang.Show()
            frmCDNgang.TopMost = True
            frmCDNgang.TopMost = False
        End If
    End Sub

    Public Sub mnuTinhcacthongso_chuyendichngan_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuTinhcacthongso_chuyendichngan.Click

        ' Also shown without the restore step.
        frmCDTheoHuong.Show()

    End Sub

    Public Sub mnuChuyendoiXY_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuChuyendoiXY.Click

        If frmCDXY.WindowState = FormWindowState.Minimized Then
            frmCDXY.WindowState = FormWindowState.Normal
        Else
            frmCDXY.Show()
            frmCDXY.TopMost = True
            frmCDXY.TopMost = False
        End If

    End Sub

    Public Sub mnuChuyendoiXYZ_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuChuyendoiXYZ.Click

        If frmCDXYZ.WindowState = FormWindowState.Minimized Then
            frmCDXYZ.WindowState = FormWindowState.Normal
        Else
            frmCDXYZ.Show()
            frmCDXYZ.TopMost = True
            frmCDXYZ.TopMost = False
        End If

    End Sub

    Public Sub mnuChuyendoiBLXY_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuChuyendoiBLXY.Click

        If frmCDBLXY.WindowState = FormWindowState.Minimized Then
            frmCDBLXY.WindowState = FormWindowState.Normal
        Else
            frmCDBLXY.Show()
            frmCDBLXY.TopMost = True
            frmCDBLXY.TopMost = False
        End If

    End Sub

    Public Sub mnuChuyendoiBLHXYZ_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuChuyendoiBLHXYZ.Click

        If frmCDBLHXYZ.WindowState = FormWindowState.Minimized Then
            frmCDBLHXYZ.WindowState = FormWindowState.Normal
        Else
            frmCDBLHXYZ.Show()
            frmCDBLHXYZ.TopMost = True
            frmCDBLHXYZ.TopMost = False
        End If
    End Sub

    Private Sub mnuCDWGS84VN2000_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCDWGS84VN2000.Click

        If frmCDWGS84VN2000.WindowState = FormWindowState.Minimized Then
            frmCDWGS84VN2000.WindowState = FormWindowState.Normal
        Else
            frmCDWGS84VN2000.Show()
            frmCDWGS84VN2000.TopMost = True
            frmCDWGS84VN2000.TopMost = False
        End If
    End Sub

    Private Sub mnuChuyenXYgiuacacmuichieu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChuyenXYgiuacacmuichieu.Click
        If frmCDMuichieu.WindowState = FormWindowState.Minimized Then
            frmCDMuichieu.WindowState = FormWindowState.Normal
        Else
            frmCDMuichieu.Show()
            frmCDMuichieu.TopMost = True
            frmCDMuichieu.TopMost = False
        End If
    End Sub

    Private Sub mnuGoogleMaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGoogleMaps.Click
        If frmGoogleMaps.WindowState = FormWindowState.Minimized Then
            frmGoogleMaps.WindowState = FormWindowState.Normal
        Else
            frmGoogleMaps.Show()
            frmGoogleMaps.TopMost = True
            frmGoogleMaps.TopMost = False
        End If
    End Sub

    Private Sub mnuViewGoogleMaps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewGoogleMaps.Click
        ' Does the same as the Google Maps menu item by calling its handler.
        mnuGoogleMaps_Click(sender, e)
    End Sub

    Public Sub mnuVeBanquyen_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuVeBanquyen.Click

        ' The form is modal, so the menu waits until it closes.
        frmDangky.ShowDialog()

    End Sub

    Private Sub mnuDubaolun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDubaolun.Click

    End Sub

    Private Sub mnuDrawing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrawing.Click
        frmDrawing.Show()
    End Sub

    Public Sub mnuDraw_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuDraw.Click

        ' Both drawing menu items open the same form.
        frmDrawing.Show()
    End Sub

    ''' <summary>
    ''' End stops the whole process at once, and form closing events do not run.
    ''' </summary>
    Public Sub mnuthoat_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
                Handles mnuThoat.Click

        End
        'Kết thúc ứng dụng

    End Sub

    Public Sub mnuThongtintacgia_Click(ByVal eventSender As Object, ByVal eventArgs As EventArgs) _
            Handles mnuThongtintacgia.Click

    End Sub

    ''' <summary>
    ''' Any text change enables Cut, Copy and Paste, whatever the selection or clipboard holds, and
    ''' then calls SetStatus.
    ''' </summary>
    Private Sub rtfText_TextChanged(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles rtfText.TextChanged
        mnuSaochep.Enabled = True
        mnuCat.Enabled = True
        mnuDan.Enabled = True
        SetStatus()
    End Sub

End Class
