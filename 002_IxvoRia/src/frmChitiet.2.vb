' Adds split panels, menu items, a format combo box with its label and mruList to the form, and
' when the form closes it has mruList save before disposing the form.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports IxvoRia.DAO
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form

    Private WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents mnuTinhXYH As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuHienThi As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Public WithEvents cboFormat As System.Windows.Forms.ComboBox
    Public WithEvents lbFormat As System.Windows.Forms.Label
    Public WithEvents mruList As CalviMex.CMRmedia.MRUMenu

    Private Sub frmChitiet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Save is called before Dispose, so it runs while the form's members are still in place.
        mruList.Save()
        Me.Dispose()
    End Sub

End Class
