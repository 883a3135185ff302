' Runs a text editor window, built around one RichTextBox, for survey data, result, text and
' rich-text files. Toolbar and popup handlers forward to the menu handlers, so each action has one
' implementation. The window caption also serves as state: it holds either the default title or
' the path of the open file, and Save reads it back to decide whether to ask for a file name.
' Print and preview share PrintPageSettings and the StringToPrint buffer, which PrintPage uses up
' one page at a time. Layout is worked out by hand from the toolbar, status bar and side-panel
' toggles.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Friend Class frmTrut
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Page settings shared by the page setup dialog, which edits this object, and by Print and
    ''' Preview, which copy it into PrintDocument1 before each run.
    ''' </summary>
    Public PrintPageSettings As New System.Drawing.Printing.PageSettings
    ''' <summary>
    ''' Text that has not been printed yet. Print and Preview load the full editor text here, and
    ''' PrintPage cuts a page off the front each time it draws one.
    ''' </summary>
    Private StringToPrint As String

    ''' <summary>
    ''' SaveSize runs first because End then stops the whole program, so closing this window exits
    ''' the application.
    ''' </summary>
    Private Sub frmDocument_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSize(Me)
        End
    End Sub

    ''' <summary>
    ''' Resize runs before SetSize, so the editor is laid out once for the designer size and again
    ''' by the Resize event if SetSize changes the window size.
    ''' </summary>
    Private Sub frmDocument_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        frmDocument_Resize(Me, New System.EventArgs())
        Me.Text = "CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + _
                  " - Survey Data Processing"
        SetSize(Me)
        ' The side panel always starts hidden, so the editor starts at the full window width.
        tbProperties.Checked = False
        Split.Visible = tbProperties.Checked
        If tbProperties.Checked = True Then
            rtfText.Width = (Split.Location.X + Split.Panel1.Width) - 7
        Else
            rtfText.Width = Me.Width - 20
        End If
    End Sub

    ''' <summary>
    ''' The editor is placed at fixed offsets below the menu, and under the toolbar when the toolbar
    ''' is shown. On Error Resume Next skips any statement that fails, so a failed step does not
    ''' stop the remaining layout steps.
    ''' </summary>
    Private Sub frmDocument_Resize(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Resize
        On Error Resume Next
        If mnuThanhcongcu.Checked = True Then
            rtfText.Top = 50
        Else
            rtfText.Top = 25
        End If
        rtfText.Left = 7
        Split.Visible = tbProperties.Checked
        If tbProperties.Checked = True Then
            rtfText.Width = (Split.Location.X + Split.Panel1.Width) - 7
        Else
            rtfText.Width = Me.Width - 20
        End If

        ' The base height leaves room for both bars. A hidden status bar gives back 22 px and a
        ' hidden toolbar gives back 25 px. For example, a 600 px window with both bars hidden
        ' gives 600 - 110 + 22 + 25 = 537.
        If mnuThanhcongcu.Checked = True And mnuThanhtrangthai.Checked = True Then rtfText.Height = Me.Height - 110
        If mnuThanhcongcu.Checked = True And mnuThanhtrangthai.Checked = False Then rtfText.Height = Me.Height - 110 + 22
        If mnuThanhcongcu.Checked = False And mnuThanhtrangthai.Checked = True Then rtfText.Height = Me.Height - 110 + 25
        If mnuThanhcongcu.Checked = False And mnuThanhtrangthai.Checked = False Then rtfText.Height = Me.Height - 110 + 22 + 25
    End Sub

    ''' <summary>
    ''' Resetting the caption to the default title makes the next Save ask for a file name instead
    ''' of writing to the previous path.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click
        rtfText.Clear()
        Me.Text = "CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + _
                  " - Survey Data Processing"
    End Sub

    ''' <summary>
    ''' Reads the first line to choose plain or rich text loading, then loads the file through a
    ''' read-only stream and writes the path into the caption, where mnuSave later reads it.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        On Error GoTo L0
        Dim r As System.IO.FileStream
        With dlgCommonDialogOpen
            .Title = "Hộp thoại mở tệp tin văn bản"
            .Filter = "Tệp dữ liệu (*.SL,*.KQ)|*.SL;*.KQ" & _
            "|Tệp văn bản (*.TXT)|*.TXT" & _
            "|Tệp định dạng (*.DOC,*.RTF)|*.doc;*.rtf" & _
            "|Tất cả các tệp (*.*)|*.*"
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            If Trim(.FileName) <> "" Then
                sFile = .FileName
                ' File number 1 is a legacy VB file handle used only to sniff the format. It is
                ' closed on both branches before the stream is opened, so the two handles never
                ' overlap.
                FileOpen(1, sFile, OpenMode.Input)
                dong = LineInput(1)
                ' Any line that starts with the RTF header "{\rtf" is loaded as rich text.
                ' Everything else, including .doc files without that header, is loaded as plain
                ' text.
                If Microsoft.VisualBasic.Left(dong, 5) = "{\rtf" Then
                    FormatFile = "RichTextFormat"
                    FileClose(1)
                Else
                    FormatFile = "Text"
                    FileClose(1)
                End If
                ' The file is opened for reading only, so one that another program holds for
                ' writing ends at L0.
                r = New System.IO.FileStream(sFile, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                If FormatFile = "Text" Then
                    rtfText.LoadFile(r, System.Windows.Forms.RichTextBoxStreamType.PlainText)
                End If
                If FormatFile = "RichTextFormat" Then
                    rtfText.LoadFile(r, System.Windows.Forms.RichTextBoxStreamType.RichText)
                End If
                Me.Text = "CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + _
                          " - Đang mở tệp " + sFile
                r.Close()
            End If
        End With
        Exit Sub
' Every run-time error after the dialog ends here, whatever its cause. The handler releases both
' handles and shows the same warning about the file being held by another program.
L0:
        FileClose(1)
        If r IsNot Nothing Then r.Close()
        MsgBox("Tệp tin " & System.IO.Path.GetFileName(sFile) & " đang được mở bởi chương trình khác", _
            MsgBoxStyle.Exclamation, "Cảnh báo")
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A default caption means nothing has been opened or saved yet, so the user is asked for a
    ''' name. Otherwise the path is cut out of the caption and the file is overwritten after a
    ''' format choice.
    ''' </summary>
    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        On Error Resume Next
        Dim Temp As String = ""
        Temp = "CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + _
               " - Đang mở tệp "
        ' Errors are not checked until the end. With On Error Resume Next, a failed step leaves
        ' Err set, and the check below reports it and keeps the old caption.
        If Me.Text = "CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + _
           " - Survey Data Processing" Then
            With dlgCommonDialogSave
                .Title = "Hộp thoại lưu tệp tin "
                .Filter = "Tệp dữ liệu (*.SL,*.KQ)|*.SL;*.KQ" & _
                "|Tệp văn bản (*.TXT)|*.TXT" & _
                "|Tệp định dạng (*.DOC,*.RTF)|*.doc;*.rtf" & _
                "|Tất cả các tệp (*.*)|*.*"
                ' FilterIndex is 1-based, so 2 preselects the *.TXT filter.
                .FilterIndex = 2
                If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                If Len(Trim(.FileName)) = 0 Then Exit Sub
                sFile = .FileName
                ' Dir returns a non-empty name only when the file exists. Only Yes continues,
                ' while No and Cancel both abandon the save.
                If Dir(sFile) <> "" Then
                    If MsgBox("Tệp tin " & sFile & " đã tồn tại. Bạn có ghi đè không ?", _
                        MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Thông báo") <> MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If
            End With
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần lưu."
            frmFormatFile.ShowDialog()
            If FormatFile = "Text" Then rtfText.SaveFile(sFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
            If FormatFile = "RichTextFormat" Then rtfText.SaveFile(sFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
        Else
            ' Removes the caption prefix to recover the path. For example, with version 1.2 the
            ' prefix "CalviMex 1.2 - Đang mở tệp " is 27 characters, so "CalviMex 1.2 - Đang mở
            ' tệp C:\a.SL" (34 characters) gives its last 7 characters, "C:\a.SL".
            sFile = Microsoft.VisualBasic.Right(Me.Text, Len(Me.Text) - Len(Temp))
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần lưu."
            frmFormatFile.ShowDialog()
            If FormatFile = "Text" Then rtfText.SaveFile(sFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
            If FormatFile = "RichTextFormat" Then rtfText.SaveFile(sFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
        End If
        ' The same check covers both branches, so a failure in the dialog, the format form or
        ' SaveFile leaves the caption unchanged.
        If Err.Number <> 0 Then
            MsgBox(Err.Description, MsgBoxStyle.Exclamation, "Cảnh báo")
            Exit Sub
        End If
        Me.Text = "CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + _
               " - Đang mở tệp " + sFile
    End Sub

    ''' <summary>
    ''' Always asks for a name, so a file can be written to a new path even when the caption already
    ''' holds one. After a successful save, the caption points at the new path.
    ''' </summary>
    Private Sub mnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveAs.Click
        If Me Is Nothing Then Exit Sub
        With dlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp dữ liệu (*.SL,*.KQ)|*.SL;*.KQ" & _
            "|Tệp văn bản (*.TXT)|*.TXT" & _
            "|Tệp định dạng (*.DOC,*.RTF)|*.doc;*.rtf" & _
            "|Tất cả các tệp (*.*)|*.*"
            .FilterIndex = 2
            ' The file name box starts with placeholder text, which the user normally replaces.
            .FileName = "Tệp tin "
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            If Len(Trim(.FileName)) = 0 Then Exit Sub
            sFile = .FileName
            If Dir(sFile) <> "" Then
                If MsgBox("Tệp tin " & sFile & " đã tồn tại. Bạn có ghi đè không ?", _
                    MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question, "Thông báo") <> MsgBoxResult.Yes Then
                    Exit Sub
                End If
            End If
        End With
        ' The format form must set FormatFile to "Text" or "RichTextFormat". If it holds any other
        ' value, neither SaveFile runs, but the caption is still updated.
        If dlgCommonDialogSave.FileName <> "" Then
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần lưu."
            frmFormatFile.ShowDialog()
            Try
                If FormatFile = "Text" Then rtfText.SaveFile(sFile, System.Windows.Forms.RichTextBoxStreamType.PlainText)
                If FormatFile = "RichTextFormat" Then rtfText.SaveFile(sFile, System.Windows.Forms.RichTextBoxStreamType.RichText)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Cảnh báo")
                Exit Sub
            End Try
        End If
        Me.Text = "CalviMex " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + _
               " - Đang mở tệp " + sFile
    End Sub

    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrint.Click
        Dim drPrint As DialogResult
        Try
            Dim prnFont As New Font(rtfText.SelectionFont.Name, _
                rtfText.SelectionFont.SizeInPoints)
            ' The shared settings are applied before every print, so margins chosen in Page Setup
            ' take effect without rebuilding PrintDocument1.
            PrintDocument1.DefaultPageSettings = PrintPageSettings
            StringToPrint = rtfText.Text
            PrintDialog1.Document = PrintDocument1
            drPrint = PrintDialog1.ShowDialog()
            If drPrint = Windows.Forms.DialogResult.OK Then PrintDocument1.Print()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the application's own page setup form first, then the standard dialog bound to
    ''' PrintPageSettings, so changes made there are kept for later prints.
    ''' </summary>
    Private Sub mnuPageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPageSetup.Click
        frmPageSetup.ShowDialog()
        Try
            Dim prnFont As New Font(rtfText.SelectionFont.Name, _
                rtfText.SelectionFont.SizeInPoints)
            PageSetupDialog1.PageSettings = PrintPageSettings
            PageSetupDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the same buffer as Print, because the preview dialog raises PrintPage for each page
    ''' just as printing does.
    ''' </summary>
    Private Sub mnuPrintPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrintPreview.Click
        Try
            Dim prnFont As New Font(rtfText.SelectionFont.Name, _
                rtfText.SelectionFont.SizeInPoints)
            PrintDocument1.DefaultPageSettings = PrintPageSettings
            StringToPrint = rtfText.Text
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one page per call: it measures how much of StringToPrint fits inside the margins,
    ''' draws that much, and asks for another page while text remains.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim printFormat As New StringFormat
        ' The font is taken from the selection when the page is drawn, not when printing was
        ' requested. A selection over several fonts has none, and the editor's font is used.
        Dim printFont As New Font(If(rtfText.SelectionFont, rtfText.Font).Name, If(rtfText.SelectionFont, rtfText.Font).SizeInPoints)
        Dim rectPrintingArea As RectangleF
        Dim charactersOnPage As Integer
        Dim linesPerPage As Integer
        Dim sizeMeasure As SizeF

        rectPrintingArea = New RectangleF(e.MarginBounds.Left, e.MarginBounds.Top, e.MarginBounds.Width, e.MarginBounds.Height)
        sizeMeasure = New SizeF(e.MarginBounds.Width, e.MarginBounds.Height)
        Dim Tong As Single = printFont.GetHeight(e.Graphics)

        printFormat.Trimming = StringTrimming.Word
        ' MeasureString reports how many characters fit in the margin box with word trimming. For
        ' example, if 2000 of 5000 characters fit, page one draws characters 0 to 1999 and the
        ' next call starts with the other 3000.
        e.Graphics.MeasureString(StringToPrint, printFont, sizeMeasure, printFormat, charactersOnPage, linesPerPage)
        Dim PrintData As String = StringToPrint.Substring(0, charactersOnPage)
        e.Graphics.DrawString(PrintData, printFont, System.Drawing.Brushes.Black, rectPrintingArea, printFormat)

        ' A page that holds everything ends the job. The buffer is then refilled with the full
        ' text, so a preview followed by a print starts again from the first character.
        If charactersOnPage < StringToPrint.Length Then
            StringToPrint = StringToPrint.Substring(charactersOnPage)
            e.HasMorePages = True
        Else
            e.HasMorePages = False
            StringToPrint = rtfText.Text
        End If
    End Sub

    ''' <summary>
    ''' Runs when the edit menu is clicked and enables Paste only when the clipboard holds text.
    ''' </summary>
    Public Sub mnuSoanthao_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSoanthao.Click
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

    Public Sub mnuCat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuCat.Click
        On Error Resume Next
        rtfText.Cut()
    End Sub

    Public Sub mnuSaochep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuSaochep.Click
        On Error Resume Next
        ' The clipboard is emptied first, so after Copy it holds only what the editor placed
        ' there.
        My.Computer.Clipboard.Clear()
        rtfText.Copy()
    End Sub

    Public Sub mnuDan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDan.Click
        On Error Resume Next
        rtfText.Paste()
    End Sub

    ''' <summary>
    ''' Seeds the font dialog with the selection's name and size, then applies each chosen attribute
    ''' in turn, each time building on the current selection font. A mixed-font selection has no
    ''' SelectionFont, and On Error Resume Next skips the steps that fail.
    ''' </summary>
    Public Sub mnuDoiphongchu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuDoiphongchu.Click
        On Error Resume Next
        With dlgCommonDialogFont
            .Font = VB6.FontChangeName(.Font, rtfText.SelectionFont.Name)
            .Font = VB6.FontChangeSize(.Font, rtfText.SelectionFont.SizeInPoints)
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            With rtfText
                .SelectionFont = VB6.FontChangeName(.SelectionFont, dlgCommonDialogFont.Font.Name)
                .SelectionFont = VB6.FontChangeBold(.SelectionFont, dlgCommonDialogFont.Font.Bold)
                .SelectionFont = VB6.FontChangeItalic(.SelectionFont, dlgCommonDialogFont.Font.Italic)
                .SelectionFont = VB6.FontChangeUnderline(.SelectionFont, dlgCommonDialogFont.Font.Underline)
                .SelectionFont = VB6.FontChangeSize(.SelectionFont, dlgCommonDialogFont.Font.Size)
            End With
        End With
    End Sub

    Public Sub mnuBoidentatca_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuBoidentatca.Click
        ' Selecting from 0 for the full text length selects the whole document.
        rtfText.SelectionStart = 0
        rtfText.SelectionLength = Len(rtfText.Text)
    End Sub

    Public Sub mnuTimkiem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTimkiem.Click
        frmFind.Show()
    End Sub

    ''' <summary>
    ''' Find Next calls the find form's own handler, so it repeats the search kept on frmFind.
    ''' </summary>
    Private Sub mnuTimtiep_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimtiep.Click
        frmFind.btnFindNext_Click(sender, e)
    End Sub

    Public Sub mnuTimvaThay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTimvaThay.Click
        frmReplace.Show()
    End Sub

    ''' <summary>
    ''' Uses the same 25 px toolbar offset as the Resize handler: showing the toolbar moves the
    ''' editor down 25 px and shortens it by 25 px, and hiding it does the reverse.
    ''' </summary>
    Public Sub mnuThanhcongcu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuThanhcongcu.Click
        mnuThanhcongcu.Checked = Not mnuThanhcongcu.Checked
        tbToolBar.Visible = mnuThanhcongcu.Checked
        If mnuThanhcongcu.Checked = True Then
            rtfText.Top = 50
            rtfText.Height = rtfText.Height - 25
        Else
            rtfText.Top = 25
            rtfText.Height = rtfText.Height + 25
        End If
    End Sub

    ''' <summary>
    ''' Uses the same 22 px status bar allowance as the Resize handler, shortening or lengthening
    ''' the editor as the bar is shown or hidden.
    ''' </summary>
    Public Sub mnuThanhtrangthai_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuThanhtrangthai.Click
        mnuThanhtrangthai.Checked = Not mnuThanhtrangthai.Checked
        StatusStrip1.Visible = mnuThanhtrangthai.Checked
        If mnuThanhtrangthai.Checked = True Then
            rtfText.Height = rtfText.Height - 22
        Else
            rtfText.Height = rtfText.Height + 22
        End If
    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuThoat.Click
        End
    End Sub

    Sub mnuThongtintacgia_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Every edit re-enables the clipboard commands and refreshes the line counter on the status
    ''' bar.
    ''' </summary>
    Private Sub rtfText_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfText.TextChanged
        mnuSaochep.Enabled = True
        mnuCat.Enabled = True
        mnuDan.Enabled = True
        SetStatus()
    End Sub

    ''' <summary>
    ''' Copies the selection's font into the toolbar boxes. A mixed-font selection has no
    ''' SelectionFont, and the errors that result are skipped, so the boxes keep their old values.
    ''' </summary>
    Private Sub rtfText_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfText.SelectionChanged
        On Error Resume Next
        With rtfText.SelectionFont
            Tool_CboFontName.Text = .Name
            Tool_CboFontSize.Text = .Size
        End With
    End Sub

    ''' <summary>
    ''' Toolbar handlers call the matching menu handler, so both paths behave the same.
    ''' </summary>
    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuFileNew_Click(sender, e)
    End Sub

    Private Sub tbOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuFileOpen_Click(sender, e)
    End Sub

    Private Sub tbSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuSave_Click(sender, e)
    End Sub

    Private Sub tbPrintFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuPrint_Click(sender, e)
    End Sub

    Private Sub tbPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuPrintPreview_Click(sender, e)
    End Sub

    Private Sub tbPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuPageSetup_Click(sender, e)
    End Sub

    Private Sub tbFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuTimkiem_Click(sender, e)
    End Sub

    Private Sub tbCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuCat_Click(sender, e)
    End Sub

    Private Sub tbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuSaochep_Click(sender, e)
    End Sub

    Private Sub tbPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuDan_Click(sender, e)
    End Sub

    Private Sub tbUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuUndo_Click(sender, e)
    End Sub

    Private Sub tbRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mnuRedo_Click(sender, e)
    End Sub

    Private Sub mnuPopupCat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupCat.Click
        mnuCat_Click(sender, e)
    End Sub

    Private Sub mnuPopupCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupCopy.Click
        mnuSaochep_Click(sender, e)
    End Sub

    Private Sub mnuPopupPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupPaste.Click
        mnuDan_Click(sender, e)
    End Sub

    Private Sub mnuPopupFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupFont.Click
        mnuDoiphongchu_Click(sender, e)
    End Sub

    Private Sub mnuPopupSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupSelectAll.Click
        mnuBoidentatca_Click(sender, e)
    End Sub

    Private Sub mnuPopupFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupFind.Click
        mnuTimkiem_Click(sender, e)
    End Sub

    Private Sub mnuPopupFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupFindNext.Click
        frmFind.btnFindNext_Click(sender, e)
    End Sub

    Private Sub mnuPopupReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupReplace.Click
        mnuTimvaThay_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens help.chm from the program directory with the Windows HTML Help viewer.
    ''' </summary>
    Private Sub mnuHuongdansudung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHuongdansudung.Click
        Dim filePath As String = My.Application.Info.DirectoryPath & "\" & "help.chm"
        Shell("hh.exe " & filePath, AppWinStyle.NormalFocus)
    End Sub

    ''' <summary>
    ''' Uses the same width rule as Resize: the editor stops at the right edge of the side panel's
    ''' first pane when the panel is shown, or nearly fills the window when it is hidden.
    ''' </summary>
    Private Sub tbProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tbProperties.Checked = Not tbProperties.Checked
        Split.Visible = tbProperties.Checked
        If tbProperties.Checked = True Then
            rtfText.Width = (Split.Location.X + Split.Panel1.Width) - 7
        Else
            rtfText.Width = Me.Width - 20
        End If
    End Sub

    ''' <summary>
    ''' Flips only the Bold flag and keeps the other style flags. For example, a Bold and Italic
    ''' selection becomes Italic. The italic and underline methods below follow the same pattern.
    ''' </summary>
    Private Sub ChangeFontBold()
        On Error Resume Next
        Dim RTBFont As System.Drawing.Font
        Dim NewStyle As System.Drawing.FontStyle
        RTBFont = rtfText.SelectionFont
        NewStyle = RTBFont.Style
        If RTBFont.Bold Then
            NewStyle = NewStyle And Not FontStyle.Bold
        Else
            NewStyle = NewStyle Or FontStyle.Bold
        End If
        rtfText.SelectionFont = New System.Drawing.Font(rtfText.SelectionFont, NewStyle)
    End Sub

    Private Sub ChangeFontItalic()
        On Error Resume Next
        Dim RTBFont As System.Drawing.Font
        Dim NewStyle As System.Drawing.FontStyle
        RTBFont = rtfText.SelectionFont
        NewStyle = RTBFont.Style
        If RTBFont.Italic Then
            NewStyle = NewStyle And Not FontStyle.Italic
        Else
            NewStyle = NewStyle Or FontStyle.Italic
        End If
        rtfText.SelectionFont = New System.Drawing.Font(rtfText.SelectionFont, NewStyle)
    End Sub

    Private Sub ChangeFontUnderline()
        On Error Resume Next
        Dim RTBFont As System.Drawing.Font
        Dim NewStyle As System.Drawing.FontStyle
        RTBFont = rtfText.SelectionFont
        NewStyle = RTBFont.Style
        If RTBFont.Underline Then
            NewStyle = NewStyle And Not FontStyle.Underline
        Else
            NewStyle = NewStyle Or FontStyle.Underline
        End If
        rtfText.SelectionFont = New System.Drawing.Font(rtfText.SelectionFont, NewStyle)
    End Sub

    ''' <summary>
    ''' Keeps the selection's size. The two-argument Font constructor gives Regular style, so the
    ''' selection's style flags are not carried over.
    ''' </summary>
    Private Sub ChangeFontName(ByVal FontName As String)
        On Error Resume Next
        rtfText.SelectionFont = New System.Drawing.Font(FontName, rtfText.SelectionFont.Size)
    End Sub

    ''' <summary>
    ''' Keeps the selection's font name. As with ChangeFontName, the new font has Regular style.
    ''' </summary>
    Private Sub ChangeFontSize(ByVal FontSize As Single)
        On Error Resume Next
        rtfText.SelectionFont = New System.Drawing.Font(rtfText.SelectionFont.Name, FontSize)
    End Sub

    ''' <summary>
    ''' Shows the caret's line and the last line, both 1-based. For example, a caret on the third
    ''' line of a ten-line text gives "3 / 10".
    ''' </summary>
    Private Sub SetStatus()
        Stt_LblRow.Text = "Dòng thứ : " & rtfText.GetLineFromCharIndex(rtfText.SelectionStart) + 1 & " / " & (rtfText.GetLineFromCharIndex(Len(rtfText.Text))) + 1
    End Sub

    ''' <summary>
    ''' Fills the size list with the even sizes from 8 to 100, which is 47 entries, and preselects
    ''' 8.
    ''' </summary>
    Private Sub InstallFontSize()
        With Tool_CboFontSize
            Dim i As Integer
            For i = 8 To 100 Step 2
                .Items.Add(i)
            Next
            .SelectedIndex = 0
        End With
    End Sub

    ''' <summary>
    ''' Lists every font family installed on the machine and preselects the first one.
    ''' </summary>
    Private Sub InstallFontList()
        Dim F As FontFamily
        For Each F In FontFamily.Families()
            Tool_CboFontName.Items.Add(F.Name)
        Next
        Tool_CboFontName.SelectedIndex = 0
    End Sub

    Private Sub Tool_CboFontName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeFontName(Tool_CboFontName.Text)
    End Sub

    ''' <summary>
    ''' Val reads the leading number of the text, so "12pt" gives 12 and non-numeric text gives 0. A
    ''' size of 0 makes the Font constructor fail, and ChangeFontSize skips that error, leaving the
    ''' selection unchanged.
    ''' </summary>
    Private Sub Tool_CboFontSize_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangeFontSize(Val(Tool_CboFontSize.Text))
    End Sub

    ''' <summary>
    ''' SplitX is the new splitter position inside Split, so the editor's right edge is kept 7 px
    ''' short of the splitter.
    ''' </summary>
    Private Sub Split_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Split.SplitterMoved
        rtfText.Width = Split.Location.X + e.SplitX - 7
    End Sub
End Class
