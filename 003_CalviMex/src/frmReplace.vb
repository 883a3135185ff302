''' <summary>
''' Find and replace in frmDocument.rtfText, after frmFind (search) and frmGridReplace (find next,
''' replace, replace all). The search runs forward from the end of the current selection and does
''' not wrap.
''' </summary>
Public Class frmReplace

    Private Sub frmReplace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSearchTerm.Text = My.Forms.frmDocument.rtfText.SelectedText
        txtSearchTerm_TextChanged(sender, e)
    End Sub

    Private Function searchType() As CompareMethod
        If chkMatchCase.Checked Then Return CompareMethod.Binary Else Return CompareMethod.Text
    End Function

    ''' <summary>
    ''' Selects the next match after the current selection. Returns False, with a message, when
    ''' there is none.
    ''' </summary>
    Private Function TimTiep() As Boolean
        Dim rtf As RichTextBox = My.Forms.frmDocument.rtfText
        ' SelectionStart is 0-based and InStr is 1-based, so +1 starts right after the selection.
        Dim intFound As Integer = InStr(rtf.SelectionStart + rtf.SelectionLength + 1, rtf.Text, txtSearchTerm.Text, searchType)
        If intFound = 0 Then
            MessageBox.Show("Đã tìm hết văn bản", "Thông báo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        rtf.Select(intFound - 1, txtSearchTerm.Text.Length)
        rtf.ScrollToCaret()
        Return True
    End Function

    Private Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        TimTiep()
    End Sub

    ''' <summary>
    ''' Replaces the selection when it is the search text, then selects the next match.
    ''' </summary>
    Private Sub btnReplace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplace.Click
        Dim rtf As RichTextBox = My.Forms.frmDocument.rtfText
        If txtSearchTerm.Text = "" Then Exit Sub
        If rtf.SelectionLength > 0 AndAlso StrComp(rtf.SelectedText, txtSearchTerm.Text, searchType) = 0 Then
            rtf.SelectedText = txtReplacementText.Text
        End If
        TimTiep()
    End Sub

    ''' <summary>
    ''' Replaces every match from the start of the text, each in place so the formatting around it
    ''' stays.
    ''' </summary>
    Private Sub btnReplaceAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplaceAll.Click
        Dim rtf As RichTextBox = My.Forms.frmDocument.rtfText
        Dim n As Integer = 0
        If txtSearchTerm.Text = "" Then Exit Sub
        Dim intFound As Integer = InStr(1, rtf.Text, txtSearchTerm.Text, searchType)
        Do While intFound > 0
            rtf.Select(intFound - 1, txtSearchTerm.Text.Length)
            rtf.SelectedText = txtReplacementText.Text
            n += 1
            ' The next search starts after the replacement, so a replacement holding the search
            ' text is not replaced again.
            intFound = InStr(intFound + txtReplacementText.Text.Length, rtf.Text, txtSearchTerm.Text, searchType)
        Loop
        If n = 0 Then
            MessageBox.Show("Chuỗi tìm: '" & txtSearchTerm.Text & "' không thấy", "Thông báo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Đã thay thế " & n & " chuỗi", "Thông báo", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub txtSearchTerm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchTerm.TextChanged
        Dim co As Boolean = (txtSearchTerm.Text <> "")
        btnFindNext.Enabled = co
        btnReplace.Enabled = co
        btnReplaceAll.Enabled = co
    End Sub

    Private Sub btnBoqua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBoqua.Click
        ' Hiding keeps the terms for the next show, as frmFind does.
        Me.Visible = False
    End Sub
End Class
