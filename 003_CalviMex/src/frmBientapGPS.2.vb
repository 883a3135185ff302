' Lets the user pick a folder and finds two kinds of TTC HTML report in it, putting each report's
' full path into its text box. The form's controls are declared as WithEvents fields, so handlers
' like btAutoSearchTTC_Click attach through Handles clauses. The handler lists the folder with
' File1, reads each file whole into dong and tests it for two marker strings. A match writes that
' file's path to txtPathVectorProcessTTC or txtPath3DAdjustmentTTC.
Option Strict Off
Option Explicit On
Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    Public WithEvents bt3DAdjustmentTTC As System.Windows.Forms.Button
    Public WithEvents btVectorProcessTTC As System.Windows.Forms.Button
    Public WithEvents CmdBientapTTC As System.Windows.Forms.Button
    Public WithEvents btEndTTC As System.Windows.Forms.Button
    Public WithEvents DlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Public WithEvents btAutoSearchTTC As System.Windows.Forms.Button
    ''' <summary>
    ''' File1 only lists files here; the handler sets its Path and Pattern before reading its Items.
    ''' </summary>
    Public WithEvents File1 As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents btEndGPSPro As System.Windows.Forms.Button
    Public WithEvents CmdBientapGPSPro As System.Windows.Forms.Button
    Public WithEvents btReadGPSPro As System.Windows.Forms.Button
    Public WithEvents btEndTBC As System.Windows.Forms.Button
    Public WithEvents CmdBientapTBC As System.Windows.Forms.Button
    Public WithEvents DriCompass As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents Dir1Compass As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents FileListBoxCompass As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents btEndCompass As System.Windows.Forms.Button
    Public WithEvents CmdBientapCompass As System.Windows.Forms.Button
    Public WithEvents btAdjustmentCompass As System.Windows.Forms.Button
    Public WithEvents btPathReportTTC As System.Windows.Forms.Button
    Public WithEvents btPathReportGPSPro As System.Windows.Forms.Button
    Public WithEvents btPathReportCompass As System.Windows.Forms.Button
    Public WithEvents btPathReportTBC As System.Windows.Forms.Button
    Public WithEvents btAdjustmentTBC As System.Windows.Forms.Button
    Public WithEvents FileListBoxTBC As Microsoft.VisualBasic.Compatibility.VB6.FileListBox
    Public WithEvents Dir1TBC As Microsoft.VisualBasic.Compatibility.VB6.DirListBox
    Public WithEvents DriTBC As Microsoft.VisualBasic.Compatibility.VB6.DriveListBox
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip

#Region "Searching Path"
    Private Sub btAutoSearchTTC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAutoSearchTTC.Click
        ' Any runtime error moves on to the next statement, so a file that fails to open or read
        ' does not stop the loop.
        On Error Resume Next

        ' A cancelled dialog or an empty path means no folder has been picked, so nothing is
        ' scanned.
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath <> "" Then
            File1.Path = FolderBrowserDialog1.SelectedPath
            ' The pattern holds two semicolon-separated masks, so both .htm and .html files are
            ' listed.
            File1.Pattern = "*.htm;*.html"
            For i = 0 To File1.Items.Count - 1
                dong = ""
                ' File number 2 is closed at the end of each pass, so it is free again for the
                ' next file.
                FileOpen(2, File1.Path & "\" & File1.Items(i).ToString, OpenMode.Input)
                ' LOF gives the file length, so InputString reads the whole file into dong at
                ' once.
                dong = InputString(2, LOF(2))
                ' The comparison ignores case. When several files match, the last listed one wins:
                ' if the first and third of three files match, the third path stays.
                If InStr(dong, "Postprocessing Report <br>", CompareMethod.Text) > 0 Then
                    txtPathVectorProcessTTC.Text = File1.Path & "\" & File1.Items(i).ToString
                End If
                ' This test is separate from the first one, so a single file can fill both boxes.
                If InStr(dong, "3D Network Adjustment<br>", CompareMethod.Text) > 0 Then
                    txtPath3DAdjustmentTTC.Text = File1.Path & "\" & File1.Items(i).ToString
                End If
                FileClose(2)
            Next i
        End If
    End Sub
#End Region
End Class
