' Runs the registration dialog. On load it turns a disk partition value into a machine code, shows
' it in four groups, and enables or locks the inputs depending on whether FindSerial or FindKey
' succeeds. The register button stores the typed code in the current user's registry and then
' calls FindSerial again, closing the form if it succeeds. A timer cycles through the Image2
' pictures using the form-level counter i.
Imports System
Imports System.IO
Imports System.Diagnostics
Imports Microsoft.Win32
Partial Class frmDangky

    ''' <summary>
    ''' These are form-level fields, so the timer's position in i is kept between ticks.
    ''' </summary>
    Dim i As Short, j As Short, key As RegistryKey
    Private Sub frmBanquyen_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' If InfoPC or a string call fails, loading continues with whatever values were set so
        ' far.
        On Error Resume Next
        Dim MyRandom As New Random, Rnd As Integer, PCCode As String, PCtaij As String
        Dim PCLen As Integer
        Rnd = MyRandom.Next(1, 5)
        lbVersion.Text = "Version : " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Build

        PCCode = Trim$(InfoPC("Win32_DiskPartition", "NumberOfBlocks"))
        PCtaij = ""
        PCLen = Len(PCCode)
        ' Each character becomes its decimal character code, so "12" becomes "4950".
        For Rnd = 0 To PCLen - 1
            PCtaij = PCtaij & Asc(PCCode.Chars(Rnd).ToString()).ToString()
        Next
        PCtaij = StrReverse(PCtaij)
        ' For a 10-digit string, Rnd is 2 and the groups are characters 1-2, 5-6, 3-4 and 7
        ' onward. The second and third quarters are swapped, and the last group takes every
        ' remaining character.
        Rnd = Len(PCtaij) \ 4
        txtSerialPC.Text = Mid$(PCtaij, 1, Rnd) & "-" & Mid$(PCtaij, 2 * Rnd + 1, Rnd) & "-" & Mid$(PCtaij, Rnd + 1, Rnd) & "-" & Mid$(PCtaij, 3 * Rnd + 1, Len(PCtaij))

        If FindSerial() = True Then
            txtSerialPC.Enabled = False
            txtSerialInput.Enabled = False
            cmdDangky.Enabled = False
            txtSerialInput.Text = "PHẦN MỀM ĐÃ ĐƯỢC ĐĂNG KÝ BẢN QUYỀN"
        Else
            txtSerialPC.Enabled = True
            txtSerialInput.Enabled = True
            cmdDangky.Enabled = True
            If FindKey() = True Then
                txtSerialInput.Text = "PHẦN MỀM ĐANG SỬ DỤNG KHÓA CỨNG"
            Else
                txtSerialInput.Text = ""
            End If
        End If
    End Sub

    Private Sub cmdCapnhat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDangky.Click
        On Error Resume Next
        key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(RegPath & "CalviMex")
        ' The code is saved before FindSerial runs, so it stays stored even if the check then
        ' fails.
        key.SetValue("SerialInput", Trim$(txtSerialInput.Text))
        key.Close()
        If FindSerial() = True Then
            Me.Close()
            MsgBox("Bạn đã đăng ký thành công.", MsgBoxStyle.Information, "Chào mừng đến với CalviMex")
        Else
            MsgBox("Mã nhận chưa đúng, đề nghị nhập lại.", MsgBoxStyle.Critical, "Thông báo")
        End If

    End Sub

    Private Sub cmdBoqua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBoqua.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        ' After index 6 the counter resets to 1 on a tick that changes nothing, so index 0 is
        ' shown only in the first cycle.
        If i <= 6 Then
            Image2(i).Visible = True
            For j = 0 To 6
                If j <> i Then Image2(j).Visible = False
            Next j
            i = CShort(i + 1)
        Else
            i = 1
        End If
    End Sub

    Private Sub LinkHome_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkHome.LinkClicked
        System.Diagnostics.Process.Start("http://surveysoft.example")
    End Sub

    Private Sub _Image2_1_Click(sender As Object, e As EventArgs) Handles _Image2_1.Click
        Dim strPathSystem As String


        strPathSystem = System.Environment.GetFolderPath(Environment.SpecialFolder.System)
        Try
            ' If the program cannot be started, the exception is caught and a not-found message is
            ' shown.
            System.Diagnostics.Process.Start(strPathSystem & "\GetHardwareInfo.exe")

        Catch ex As Exception
            MsgBox("Không tìm thấy file trong máy", MsgBoxStyle.Critical, "CalviMex thông báo")
        End Try

    End Sub
End Class
