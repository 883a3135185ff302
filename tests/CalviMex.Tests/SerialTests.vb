' frmTrutsl, open and save of the downloaded text (its port-name message and "Kết nối rải điểm"
' are tested in ConversionTests). Download and upload over a port can't run here: Debian's Mono 6.8 cannot
' open a pseudo-terminal as a serial port and its SerialPort never raises DataReceived.
Imports CalviMex

Public Class SerialTests

    Private Shared ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "serial-tests")

    ''' <summary>frmTrutsl as the menu "Trút số liệu đo từ máy toàn đạc" opens it.</summary>
    Private Shared Function Trutsl() As frmTrutsl
        Return CType(ByMenu(Doc().mnuTrutsolieu, "frmTrutsl"), frmTrutsl)
    End Function

    <Fact>
    Public Sub OpenAndSaveTheText()
        Directory.CreateDirectory(Folder)
        Dim src = Path.Combine(Folder, "in.txt"), dst = Path.Combine(Folder, "out.txt")
        File.WriteAllText(src, "1,100.000,200.000" & vbLf & "2,110.000,205.000")
        File.Delete(dst)
        Dim f = Trutsl()
        Try
            TypeIn(src, Sub() f.mnuOpen.PerformClick())
            ' Each line gets CRLF, the last one too, so that Timer1 can send it.
            Assert.Equal("1,100.000,200.000" & vbCrLf & "2,110.000,205.000" & vbCrLf, f.txtTextBox.Text)
            TypeIn(dst, Sub() f.mnuSave.PerformClick())
            Assert.Equal(f.txtTextBox.Text & vbCrLf, File.ReadAllText(dst))
            ' A file another program holds is told and the text stays.
            Using hold As New FileStream(dst, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
                Assert.Contains("Kết quả mở File: Có lỗi mở File", TypeIn(dst, Sub() f.mnuOpen.PerformClick()))
            End Using
            Assert.StartsWith("1,100.000", f.txtTextBox.Text)
        Finally
            Done(f)
        End Try
    End Sub

End Class
