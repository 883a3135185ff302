' Makes the compass end button reuse the TTC end handler, so both buttons share one stop routine.
Imports Microsoft.Win32
Imports System.Collections.Concurrent
Imports System.Xml.XPath
Imports System.IO.Ports


Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    Private Sub btEndCompass_Click(sender As System.Object, e As System.EventArgs) Handles btEndCompass.Click
        ' Passes on the original sender and event args, so btEndTTC_Click sees btEndCompass as its
        ' sender.
        btEndTTC_Click(sender, e)
    End Sub

End Class
