Imports Autodesk.AutoCAD.ApplicationServices

''' <summary>
''' TIN page of the TD and palette palette sets. Its button runs the same triangulation as the TG
''' command; TreeView1 lists the objects that addDBEvents reports.
''' </summary>
Public Class UserControlTIN
    Private Sub btTaoLuoi_Click(sender As Object, e As EventArgs) Handles btTaoLuoi.Click
        ' A palette is outside any command, so the drawing is locked for the change.
        Using doclck As DocumentLock = Application.DocumentManager.MdiActiveDocument.LockDocument
            Dim tin As New ClsTIN
            tin.SubDTriangulate()
        End Using
    End Sub
End Class
