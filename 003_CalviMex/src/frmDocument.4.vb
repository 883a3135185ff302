' Connects the document form's toolbar, context menu, font boxes, side file browser and tool menus
' to the rich text box rtfText. Toolbar buttons and popup items forward to menu handlers, so each
' command behaves the same whichever control starts it. SelectionChanged copies the selection's
' font, style and alignment into the toolbar, and the font combo boxes' TextChanged handlers apply
' their text back to the selection, so each direction can trigger the other. The file panel chains
' drive, directory, file list and pattern together, and a double-clicked file loads as rich text
' or plain text depending on its first line. Tool menu items restore a minimized form or show it
' and bring it to the front.
Option Strict Off
Option Explicit On
Partial Friend Class frmDocument
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the paragraph alignment of the selection and keeps exactly one of the three alignment
    ''' buttons checked, like a radio group. The match is case-sensitive: "Left" or any other string
    ''' matches no case, so neither the alignment nor the buttons change.
    ''' </summary>
    Private Sub ChangeAlignment(ByVal Align As String)
        Select Case Align
            Case "left"
                rtfText.SelectionAlignment = HorizontalAlignment.Left
                tbLeft.Checked = True
                tbCenter.Checked = False
                tbRight.Checked = False
            Case "center"
                rtfText.SelectionAlignment = HorizontalAlignment.Center
                tbLeft.Checked = False
                tbCenter.Checked = True
                tbRight.Checked = False
            Case "right"
                rtfText.SelectionAlignment = HorizontalAlignment.Right
                tbLeft.Checked = False
                tbCenter.Checked = False
                tbRight.Checked = True
        End Select
    End Sub

    Private Sub rtfText_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtfText.SelectionChanged
        ' SelectionFont is Nothing when the selection spans several fonts, so the member reads
        ' below raise. Resume Next skips each failing line, and the toolbar keeps showing its
        ' previous values.
        On Error Resume Next
        With rtfText.SelectionFont
            ' Assigning the combo text raises its TextChanged handler, which builds a new font for
            ' the selection from that text. Option Strict Off lets the Single size convert to a
            ' string here.
            Tool_CboFontName.Text = .Name
            Tool_CboFontSize.Text = .Size
            tbBold.Checked = .Bold
            tbItalic.Checked = .Italic
            tbUnderline.Checked = .Underline
        End With
        With rtfText
            ' The HorizontalAlignment values are Left = 0, Right = 1 and Center = 2, which is why
            ' 2 maps to "center" and 1 to "right". Calling ChangeAlignment sets the same alignment
            ' again, and its real effect here is to sync the buttons.
            Select Case .SelectionAlignment
                Case 0
                    ChangeAlignment("left")
                Case 2
                    ChangeAlignment("center")
                Case 1
                    ChangeAlignment("right")
            End Select
        End With
    End Sub


    ''' <summary>
    ''' Each toolbar handler from here on passes its own sender and args to the matching menu
    ''' handler, so the behavior is kept in one place.
    ''' </summary>
    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        mnuFileNew_Click(sender, e)
    End Sub

    Private Sub tbOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOpenFile.Click
        mnuFileOpen_Click(sender, e)
    End Sub

    Private Sub tbSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSaveFile.Click
        mnuSave_Click(sender, e)
    End Sub

    Private Sub tbPrintFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPrintFile.Click
        mnuPrint_Click(sender, e)
    End Sub

    Private Sub tbPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPreview.Click
        mnuPrintPreview_Click(sender, e)
    End Sub

    Private Sub tbPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPrintSetup.Click
        mnuPageSetup_Click(sender, e)
    End Sub

    Private Sub tbFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbFind.Click
        mnuTimkiem_Click(sender, e)
    End Sub

    Private Sub tbCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbCut.Click
        mnuCat_Click(sender, e)
    End Sub

    Private Sub tbCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbCopy.Click
        mnuSaochep_Click(sender, e)
    End Sub

    Private Sub tbPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPaste.Click
        mnuDan_Click(sender, e)
    End Sub

    Private Sub tbUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbUndo.Click
        mnuUndo_Click(sender, e)
    End Sub

    Private Sub tbRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRedo.Click
        mnuRedo_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Toggles the style first and then reads the result back, so the button shows the actual
    ''' state. For a mixed-font selection the read-back raises and is skipped, and this handler
    ''' leaves Checked unchanged.
    ''' </summary>
    Private Sub tbBold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBold.Click
        On Error Resume Next
        ChangeFontBold()
        tbBold.Checked = rtfText.SelectionFont.Bold
    End Sub

    Private Sub tbItalic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbItalic.Click
        On Error Resume Next
        ChangeFontItalic()
        tbItalic.Checked = rtfText.SelectionFont.Italic
    End Sub

    Private Sub tbUnderline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbUnderline.Click
        On Error Resume Next
        ChangeFontUnderline()
        tbUnderline.Checked = rtfText.SelectionFont.Underline
    End Sub

    Private Sub tbLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbLeft.Click
        ChangeAlignment("left")
    End Sub

    Private Sub tbCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbCenter.Click
        ChangeAlignment("center")
    End Sub

    Private Sub tbRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbRight.Click
        ChangeAlignment("right")
    End Sub

    ''' <summary>
    ''' The context-menu items forward to the same menu handlers as the toolbar.
    ''' </summary>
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
        ' Calls the Find Next handler on the find form's default instance directly, so that
        ' handler must not be Private.
        frmFind.btnFindNext_Click(sender, e)
    End Sub

    Private Sub mnuPopupReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPopupReplace.Click
        mnuTimvaThay_Click(sender, e)
    End Sub



    Private Sub mnuChitiet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChitiet.Click
        ' A minimized window is only restored. Otherwise Show brings the form up, creating the
        ' default instance if needed, and TopMost set to True and then False brings it in front
        ' without leaving it pinned above other windows.
        If frmChitiet.WindowState = FormWindowState.Minimized Then
            frmChitiet.WindowState = FormWindowState.Normal
        Else
            frmChitiet.Show()
            frmChitiet.TopMost = True
            frmChitiet.TopMost = False
        End If

    End Sub

    Private Sub mnuDosau_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDosau.Click
    End Sub

    Private Sub mnuTrutsolieu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuTrutsolieu.Click
        If frmTrutsl.WindowState = FormWindowState.Minimized Then
            frmTrutsl.WindowState = FormWindowState.Normal
        Else
            frmTrutsl.Show()
            frmTrutsl.TopMost = True
            frmTrutsl.TopMost = False
        End If
    End Sub

    Private Sub mnuPhundiem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPhundiem.Click
        If frmRaidiem.WindowState = FormWindowState.Minimized Then
            frmRaidiem.WindowState = FormWindowState.Normal
        Else
            frmRaidiem.Show()
            frmRaidiem.TopMost = True
            frmRaidiem.TopMost = False
        End If
    End Sub

    Private Sub mnuHuongdansudung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHuongdansudung.Click
        ' The help file is expected next to the executable. The quotes around the path keep a path
        ' with spaces as one argument to hh.exe.
        Dim helpFile As String = My.Application.Info.DirectoryPath + "\help.chm"
        Shell("hh.exe """ & helpFile & """", AppWinStyle.NormalFocus)
    End Sub

    Private Sub mnuHelpOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelpOnline.Click
        Dim systemFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System)
        Try
            ' Any exception raised while starting Viewer.exe from the system folder, not just a
            ' missing file, shows the same "file not found" message.
            System.Diagnostics.Process.Start(systemFolder + "\Viewer.exe")
        Catch ex As Exception
            MsgBox("Không tìm thấy file trong máy", MsgBoxStyle.Critical, "CalviMex thông báo")
        End Try
    End Sub

    Private Sub tbProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbProperties.Click
        ' The button toggles its own Checked state, which drives both the panel's visibility and
        ' the editor width. For example, with Split at X = 300 and Panel1 400 wide, rtfText
        ' becomes 693 wide. When the panel is hidden, the editor spans the form width minus 20.
        tbProperties.Checked = Not tbProperties.Checked
        Split.Visible = tbProperties.Checked
        If tbProperties.Checked Then
            rtfText.Width = Split.Location.X + Split.Panel1.Width - 7
        Else
            rtfText.Width = Me.Width - 20
        End If
    End Sub

    ''' <summary>
    ''' Flips only the Bold bit and keeps the other style bits: Bold Or Italic (3) becomes Italic
    ''' (2), and Italic becomes Bold Or Italic. New Font(prototype, style) keeps the family and
    ''' size. Errors, such as a mixed-font selection whose SelectionFont is Nothing, are swallowed.
    ''' </summary>
    Private Sub ChangeFontBold()
        On Error Resume Next
        Dim fntTemp As System.Drawing.Font
        Dim fntStyle As FontStyle
        fntTemp = rtfText.SelectionFont
        fntStyle = fntTemp.Style
        If fntTemp.Bold Then
            fntStyle = fntStyle And Not FontStyle.Bold
        Else
            fntStyle = fntStyle Or FontStyle.Bold
        End If
        rtfText.SelectionFont = New Font(rtfText.SelectionFont, fntStyle)
    End Sub

    Private Sub ChangeFontItalic()
        On Error Resume Next
        Dim fntTemp As System.Drawing.Font
        Dim fntStyle As FontStyle
        fntTemp = rtfText.SelectionFont
        fntStyle = fntTemp.Style
        If fntTemp.Italic Then
            ' Same toggle as ChangeFontBold with the operands swapped. And Not clears the Italic
            ' bit and Or sets it, and other bits are kept.
            fntStyle = Not FontStyle.Italic And fntStyle
        Else
            fntStyle = FontStyle.Italic Or fntStyle
        End If
        rtfText.SelectionFont = New Font(rtfText.SelectionFont, fntStyle)
    End Sub

    Private Sub ChangeFontUnderline()
        On Error Resume Next
        Dim fntTemp As System.Drawing.Font
        Dim fntStyle As FontStyle
        fntTemp = rtfText.SelectionFont
        fntStyle = fntTemp.Style
        If fntTemp.Underline Then
            ' Clears or sets only the Underline bit, the same way as the italic toggle.
            fntStyle = Not FontStyle.Underline And fntStyle
        Else
            fntStyle = FontStyle.Underline Or fntStyle
        End If
        rtfText.SelectionFont = New Font(rtfText.SelectionFont, fntStyle)
    End Sub

    Private Sub ChangeFontName(ByVal FontName As String)
        On Error Resume Next
        ' The new Font takes the name, the current size and the current bold, italic and
        ' underline flags.
        rtfText.SelectionFont = New Font(FontName, rtfText.SelectionFont.Size, rtfText.SelectionFont.Style)
    End Sub

    Private Sub ChangeFontSize(ByVal FontSize As Single)
        On Error Resume Next
        ' The Font constructor rejects a size of zero or less. That error is swallowed, so the
        ' selection keeps its font.
        rtfText.SelectionFont = New Font(rtfText.SelectionFont.Name, FontSize, rtfText.SelectionFont.Style)
    End Sub

    Private Sub SetStatus()
        ' Shows 1-based "current line / total lines". For the text "ab" + newline + "cd" with the
        ' caret at index 4, both GetLineFromCharIndex calls return 1, giving "Dòng thứ : 2 / 2".
        Stt_LblRow.Text = "Dòng thứ : " & rtfText.GetLineFromCharIndex(rtfText.SelectionStart) + 1 & " / " & rtfText.GetLineFromCharIndex(Len(rtfText.Text)) + 1
    End Sub

    Private Sub InstallFontSize()
        With Tool_CboFontSize
            Dim i As Int32
            ' Adds the even sizes 8 through 100, 47 entries in all. Setting SelectedIndex to 0
            ' makes the text "8", which reaches ChangeFontSize through TextChanged.
            For i = 8 To 100 Step 2
                .Items.Add(i)
            Next
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub InstallFontList()
        Dim fntFont As System.Drawing.FontFamily
        ' Lists every installed family name. Selecting index 0 then applies the first family to
        ' the selection through TextChanged.
        For Each fntFont In System.Drawing.FontFamily.Families
            Tool_CboFontName.Items.Add(fntFont.Name)
        Next
        With Tool_CboFontName
            .SelectedIndex = 0
        End With
    End Sub


    Private Sub Tool_CboFontName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_CboFontName.TextChanged
        ' Runs on every text change, including each keystroke typed into the box, so the font is
        ' reapplied while a name is being typed.
        ChangeFontName(Tool_CboFontName.Text)
    End Sub

    Private Sub Tool_CboFontSize_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tool_CboFontSize.TextChanged
        ' Val reads the leading number, so "12pt" gives 12. Empty or non-numeric text gives 0,
        ' which ChangeFontSize ignores because the Font constructor raises.
        ChangeFontSize(CSng(Val(Tool_CboFontSize.Text)))
    End Sub

    Private Sub Split_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles Split.SplitterMoved
        ' e.SplitX is the splitter's position inside Split, so the editor's right edge follows the
        ' splitter with a 7-pixel gap. The four browser controls are fitted to Panel2 with the
        ' same margin.
        rtfText.Width = Split.Location.X + e.SplitX - 7
        Drive1.Width = Split.Panel2.Width - 7
        Dir1.Width = Split.Panel2.Width - 7
        File1.Width = Split.Panel2.Width - 7
        cboPattern.Width = Split.Panel2.Width - 7
    End Sub

    Private Sub Dir1_Change(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dir1.Change
        ' Points the file list at the new directory and reapplies the pattern box's filter.
        File1.Path = Dir1.Path

        File1.Pattern = cboPattern.Text
    End Sub

    Private Sub Dir1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Dir1.MouseDoubleClick
        ' Remembers the browsed folder as the starting folder for the open dialog.
        dlgCommonDialogOpen.InitialDirectory = File1.Path
    End Sub

    Private Sub Dir1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Dir1.SelectedIndexChanged
        File1.Pattern = cboPattern.Text
    End Sub

    Private Sub Drive1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Drive1.MouseDoubleClick
        dlgCommonDialogOpen.InitialDirectory = Dir1.Path
    End Sub

    Private Sub Drive1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Drive1.SelectedIndexChanged
        ' Changing the drive sets Dir1.Path, and the Dir1 handlers above then update File1.
        Dir1.Path = Drive1.Drive
    End Sub

    ''' <summary>
    ''' Asks for confirmation, and No exits. sFile, dong and FormatFile are not declared in this
    ''' method, so the chosen path and detected format stay visible to other members after the call.
    ''' </summary>
    Private Sub File1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles File1.DoubleClick
        On Error GoTo Handler
        Dim vInStream As IO.FileStream = Nothing
        If MsgBox("Ban muon mo lai tap tin cu?", vbQuestion + vbYesNo, "Mo tap tin") = vbNo Then Exit Sub
        If Trim(Dir1.Path & "\" & File1.FileName) <> "" Then

            sFile = Dir1.Path & "\" & File1.FileName
            ' Sniffs the format through file number 1. An empty file makes LineInput raise, so it
            ' goes to Handler and is reported instead of loaded.
            FileOpen(1, sFile, OpenMode.Input)
            dong = LineInput(1)
            ' If gLeft of the first line and 5 gives "{\rtf", the file is treated as rich text.
            ' Anything else is treated as plain text. File number 1 is closed on both paths before
            ' the stream is opened.
            If gLeft(dong, 5) = "{\rtf" Then
                FormatFile = "RichTextFormat"
                FileClose(1)
            Else
                FormatFile = "Text"
                FileClose(1)
            End If

            ' This FileStream constructor requests read access only. A file locked by another
            ' process fails here and jumps to Handler.
            vInStream = New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.Read)

            If FormatFile = "Text" Then rtfText.LoadFile(vInStream, RichTextBoxStreamType.PlainText)
            If FormatFile = "RichTextFormat" Then rtfText.LoadFile(vInStream, RichTextBoxStreamType.RichText)

            ' The title shows Major.Minor from the assembly version, followed by the full path of
            ' the opened file.
            Me.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            vInStream.Close()
        End If
        Exit Sub
Handler:
        ' Reports the file name with Err.Description, then releases both file number 1 and the
        ' stream if it was created, so a failure leaves no handle open.
        MsgBox("Tệp tin " & System.IO.Path.GetFileName(sFile) & ": " & Err.Description, vbExclamation, "Cảnh báo")
        FileClose(1)
        If vInStream IsNot Nothing Then vInStream.Close()
    End Sub

    Private Sub cboPattern_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPattern.SelectedIndexChanged
        File1.Pattern = cboPattern.Text
    End Sub

    Private Sub File1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles File1.KeyPress
        ' Asc of the Enter key is 13, the same value as Keys.Enter, so pressing Enter in the list
        ' opens the file just like a double-click.
        Dim kc As Short = Asc(e.KeyChar)
        If kc = Keys.Enter Then
            File1_DoubleClick(sender, e)
        End If
    End Sub

    Private Sub mnuChuyendoiCot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuChuyendoiCot.Click
        frmBangTinh.Show()
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        frmHardware.Show()
    End Sub

    Private Sub mnuFFFL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFFFL.Click
        frmFFFL.Show()
    End Sub

    Private Sub mnuBSLun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBSLun.Click
        ' Unlike the other tool forms, this shared form is preset each time it is shown from here.
        ' The code sets its title, checks optminimet and sets cboDCX to "0.00". The minimized case
        ' only restores the form and does not reapply these settings.
        If frmBsdcpt.WindowState = FormWindowState.Minimized Then
            frmBsdcpt.WindowState = FormWindowState.Normal
        Else
            frmBsdcpt.Show()
            frmBsdcpt.Text = "BÌNH SAI LƯỚI QUAN TRẮC LÚN"
            frmBsdcpt.optminimet.Checked = True
            frmBsdcpt.cboDCX.Text = "0.00"
            frmBsdcpt.TopMost = True
            frmBsdcpt.TopMost = False
        End If
    End Sub

    Private Sub mnuSodoTC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSodoTC.Click
        ' Uses the same pattern as the other tool menus: restore the form if minimized, otherwise
        ' show it and bring it to the front.
        If frmSDTC.WindowState = FormWindowState.Minimized Then
            frmSDTC.WindowState = FormWindowState.Normal
        Else
            frmSDTC.Show()
            frmSDTC.TopMost = True
            frmSDTC.TopMost = False
        End If
    End Sub
    Private Sub mnuSodoMB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSodoMB.Click
        If frmSDMB.WindowState = FormWindowState.Minimized Then
            frmSDMB.WindowState = FormWindowState.Normal
        Else
            frmSDMB.Show()
            frmSDMB.TopMost = True
            frmSDMB.TopMost = False
        End If
    End Sub
    Private Sub mnuCalviMexforCAD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCalviMexforCAD.Click
        frmRegisterAutocad.Show()
    End Sub

    Private Sub mnSannen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnSannen.Click
        ' Passes the fixed path to EXPLORER.EXE. Any failure to start is ignored because of On
        ' Error Resume Next.
        On Error Resume Next
        Dim sInstall As String = "C:\Main\exe\Main.exe"
        Dim m = Shell("EXPLORER.EXE " + sInstall, AppWinStyle.NormalFocus)
    End Sub
End Class
