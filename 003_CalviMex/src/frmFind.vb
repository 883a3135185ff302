''' <summary>
''' Searches the text of the rich text box on the default frmDocument instance for the term typed in
''' this dialog, then selects each match, scrolls to it and gives it focus. Find always scans from
''' the first character. Find Next resumes just past the start of the editor's current selection, so
''' that selection is the only state carried from one search to the next. Both buttons stay disabled
''' while the term is empty, which is checked on load and on every edit.
''' </summary>
Public Class frmFind

    Private Sub frmFind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The term is prefilled from the editor's current selection, so with nothing selected both
        ' buttons start disabled.
        txtSearchTerm.Text = My.Forms.frmDocument.rtfText.SelectedText
        If txtSearchTerm.Text = "" Then
            btnFind.Enabled = False
            btnFindNext.Enabled = False
        Else
            btnFind.Enabled = True
            btnFindNext.Enabled = True
        End If
    End Sub
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim intFound As Integer
        Dim selLength As Integer
        Dim searchType As CompareMethod
        ' Binary comparison matches case exactly, while Text comparison ignores case.
        If chkMatchCase.Checked Then
            searchType = CompareMethod.Binary
        Else
            searchType = CompareMethod.Text
        End If
        intFound = InStr(1, My.Forms.frmDocument.rtfText.Text, txtSearchTerm.Text, searchType)
        If intFound = 0 Then
            MessageBox.Show("Chuỗi tìm: '" & txtSearchTerm.Text.ToString & "' không thấy", "Thông báo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' InStr returns a 1-based position but Select takes a 0-based index, hence the minus one:
        ' a hit at position 5 selects from index 4.
        Dim selStart As Integer = intFound - 1
        selLength = Me.txtSearchTerm.Text.Length
        My.Forms.frmDocument.rtfText.Select(selStart, selLength)
        My.Forms.frmDocument.rtfText.ScrollToCaret()
        My.Forms.frmDocument.rtfText.Focus()
    End Sub

    Public Sub btnFindNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindNext.Click
        Dim intFound As Integer
        Dim selLength As Integer
        Dim searchType As CompareMethod
        ' SelectionStart is 0-based, so adding 1 gives the 1-based position of the current match
        ' and adding 2 starts just after its first character; a match at index 4 resumes the
        ' search at position 6.
        intFound = My.Forms.frmDocument.rtfText.SelectionStart + 2
        If chkMatchCase.Checked Then
            searchType = CompareMethod.Binary
        Else
            searchType = CompareMethod.Text
        End If

        intFound = InStr(intFound, My.Forms.frmDocument.rtfText.Text, txtSearchTerm.Text, searchType)
        If intFound = 0 Then
            MessageBox.Show("Đã tìm hết văn bản", "Thông báo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim selStart As Integer = intFound - 1
        selLength = Me.txtSearchTerm.Text.Length
        My.Forms.frmDocument.rtfText.Select(selStart, selLength)
        My.Forms.frmDocument.rtfText.ScrollToCaret()
        My.Forms.frmDocument.rtfText.Focus()
    End Sub

    Private Sub txtSearchTerm_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchTerm.TextChanged
        If txtSearchTerm.Text = "" Then
            btnFind.Enabled = False
            btnFindNext.Enabled = False
        Else
            btnFind.Enabled = True
            btnFindNext.Enabled = True
        End If

    End Sub

    Private Sub btnBoqua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBoqua.Click
        ' Hiding instead of closing keeps this form instance and its typed term for the next use.
        Me.Visible = False
    End Sub
End Class
