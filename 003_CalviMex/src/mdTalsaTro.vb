' Stores each form's size and position under HKEY_CURRENT_USER\Software\App\<form name>, and reads
' machine data through WMI and the Win32 volume API. SaveSize and SetSize pair up by form name:
' SaveSize writes four values, and SetSize reads them back or falls back to 800 × 600 at 0,0.
' FindSerial and FindKey both read partition NumberOfBlocks values from WMI. FindSerial compares
' them with a registry entry transformed by ConvertSerial, and FindKey compares them with the
' items of frmDocument.CboUser.
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Module mdTalsaTro
    ' Constants returned by API
    Public Const ERROR_SUCCESS As Short = 0
    Public Const ERROR_BADDB As Short = 1
    Public Const ERROR_BADKEY As Short = 2
    Public Const ERROR_CANTOPEN As Short = 3
    Public Const ERROR_CANTREAD As Short = 4
    Public Const ERROR_CANTWRITE As Short = 5
    Public Const ERROR_OUTOFMEMORY As Short = 6
    Public Const ERROR_INVALID_PARAMETER As Short = 7
    Public Const ERROR_ACCESS_DENIED As Short = 8
    ' Registry return types
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const MAX_PATH As Short = 260
    Public Const REG_SZ As Short = 1
    'To get serial number from a drive's Volume Label
    Public RegPath As String = "Software\App\"
    ''' <summary>
    ''' Returns the serial number that GetVolumeInformation writes into lpVOlSNum. The buffers
    ''' receive the volume label and the file system name, which are not used, and the result stays
    ''' 0 if nothing is written.
    ''' </summary>
    Public Function GetSerialNumber(ByRef strDrive As String) As Long
        Const nVNameSize As Short = 255
        Const nFNameSize As Short = 255
        Dim lpSType, lpVOlSNum As Integer
        Dim lpVNameBuffer As String = New String(ChrW(0), 255)
        Dim lpFNameBuffer As String = New String(ChrW(0), 255)
        Dim lpMCLen As Integer
        Dim lpFSFlags As Integer
        Dim intReturn As Integer

        intReturn = GetVolumeInformation(strDrive, _
              lpVNameBuffer, Len(lpVNameBuffer), lpVOlSNum, lpMCLen, _
              lpFSFlags, lpFNameBuffer, Len(lpFNameBuffer))
        Return lpVOlSNum
    End Function
    Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer

    Declare Function RegCreateKey Lib "advapi32.dll" Alias "RegCreateKeyA" (ByVal hKey As _
    Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
    Declare Function RegSetValue Lib "advapi32.dll" Alias "RegSetValueA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal dwType As Integer, ByVal lpData As String, ByVal cbData As Integer) As Integer
    Declare Function GetVolumeInformation Lib "kernel32.dll" Alias _
    "GetVolumeInformationA" (ByVal lpRootPathName As String, _
    ByVal lpVolumeNameBuffer As String, _
    ByVal nVolumeNameSize As Short, _
    ByRef lpVolumeSerialNumber As Integer, _
    ByRef lpMaximumComponentLength As Integer, _
    ByRef lpFileSystemFlags As Integer, _
    ByVal lpFileSystemNameBuffer As String, _
    ByVal nFileSystemNameSize As Integer) As Integer

    Public Sub SaveSize(ByVal frm As Form)
        Dim regKey As RegistryKey
        regKey = Registry.CurrentUser.OpenSubKey("Software\App\", True)
        If regKey IsNot Nothing Then regKey.Close()
        ' Sizes are stored only when both dimensions are above 100, so a shrunken form keeps its
        ' previously saved values.
        If frm.Height > 100 And frm.Width > 100 Then
            ' CreateSubKey opens the key or creates it, so this also works on the first save.
            regKey = Registry.CurrentUser.CreateSubKey("Software\App\" & frm.Name)
            regKey.SetValue("Height", frm.Height)
            regKey.SetValue("Width", frm.Width)
            regKey.SetValue("Left", frm.Left)
            regKey.SetValue("Top", frm.Top)
            regKey.Close()
        End If
    End Sub

    Public Sub SetSize(ByVal frm As Form)
        Dim regKey As RegistryKey, Cancle As Boolean
        regKey = Registry.CurrentUser.OpenSubKey("Software\App\" & frm.Name, True)
        Cancle = regKey IsNot Nothing
        If Cancle Then
            ' GetValue returns Nothing for a missing value, and CInt turns that into 0. A missing
            ' value, or a stored size of 100 or less, therefore falls back to the 800 × 600
            ' default at the top-left corner, the same as a missing key.
            Cancle = CInt(regKey.GetValue("Height")) > 100 And CInt(regKey.GetValue("Width")) > 100
            If Cancle Then
                frm.Height = regKey.GetValue("Height")
                frm.Width = regKey.GetValue("Width")
                frm.Left = regKey.GetValue("Left")
                frm.Top = regKey.GetValue("Top")
                regKey.Close()
            Else
                frm.Height = 600
                frm.Width = 800
                frm.Left = 0
                frm.Top = 0
                regKey.Close()
            End If
        Else
            frm.Height = 600
            frm.Width = 800
            frm.Left = 0
            frm.Top = 0
        End If
    End Sub
    Public Function InfoPC(ByVal Key As String, ByVal Name As String) As String
        ' Key is a WMI class name inserted directly into the WQL query.
        Dim Cn As New System.Management.ManagementObjectSearcher("select * from " & Key)
        InfoPC = ""
        Dim Obj As System.Management.ManagementObject, DATA As System.Management.PropertyData
        ' Returns, as text, the named property of the first object that has it, or "" when no
        ' object has it.
        For Each Obj In Cn.Get()
            For Each DATA In Obj.Properties
                If DATA.Name = Name Then
                    InfoPC = DATA.Value.ToString
                    Exit Function
                End If
            Next
        Next
    End Function
    Function ConvertSerial(ByVal Serial As String) As String
        Dim i As Integer, i_MA As Integer
        ' Slots 1 to 100 hold the serial's characters one by one.
        Dim MangChu(100) As String
        For i = 1 To Len(Serial)
            MangChu(i) = Mid(Serial, i, 1)
        Next
        i_MA = Len(Serial)
        For i = 1 To i_MA
            ' Each digit d becomes 9 − d, so "0123" becomes "9876"; applying the function twice
            ' restores the input.
            Select Case MangChu(i)
                Case 0
                    MangChu(i) = "9"
                Case 1
                    MangChu(i) = "8"
                Case 2
                    MangChu(i) = "7"
                Case 3
                    MangChu(i) = "6"
                Case 4
                    MangChu(i) = "5"
                Case 5
                    MangChu(i) = "4"
                Case 6
                    MangChu(i) = "3"
                Case 7
                    MangChu(i) = "2"
                Case 8
                    MangChu(i) = "1"
                Case 9
                    MangChu(i) = "0"
            End Select
        Next i
        ConvertSerial = ""
        For i = 1 To i_MA
            ConvertSerial = ConvertSerial & MangChu(i)
        Next
    End Function
    Public Function FindSerial() As Boolean
        FindSerial = False
        ' RegPath is "Software\App\", so both opens address the same key. A missing key or a
        ' missing SerialInput value returns False.
        If Registry.CurrentUser.OpenSubKey("Software\App\CalviMex", True) IsNot Nothing Then
            Dim regData As RegistryKey, Serial As String
            regData = Registry.CurrentUser.OpenSubKey(RegPath & "CalviMex")
            If regData.GetValue("SerialInput") = Nothing Then FindSerial = False : regData.Close() : Exit Function
            Serial = Trim(regData.GetValue("SerialInput"))
            regData.Close()
            ' Dashes are dropped before the digit swap, so "12-34" becomes "1234" and then "8765".
            Serial = Serial.Replace("-", "")
            Serial = ConvertSerial(Serial)

            Dim i As Integer
            Dim Key As String

            Dim Cn As New System.Management.ManagementObjectSearcher("select * from Win32_DiskPartition")

            Dim Obj As System.Management.ManagementObject, DATA As System.Management.PropertyData
            For Each Obj In Cn.Get()
                For Each DATA In Obj.Properties
                    If DATA.Name = "NumberOfBlocks" Then
                        Dim MaSo As String
                        MaSo = DATA.Value.ToString
                        Key = ""
                        ' Each character of the block count is replaced by its character code in
                        ' decimal, so "12" gives "4950". The serial matches when it equals this
                        ' text for any partition.
                        For i = 0 To Len(MaSo) - 1
                            Key = Key & Asc(MaSo(i).ToString).ToString
                        Next
                        If Serial = Key Then FindSerial = True : Exit Function
                    End If
                Next
            Next
        End If
    End Function
    Public Function FindKey() As Boolean
        ' Errors do not propagate; the function returns True only once a match has been found.
        On Error Resume Next
        FindKey = False
        Dim numDrive As Integer
        Dim Cn As New System.Management.ManagementObjectSearcher("select * from Win32_DiskPartition")
        Dim Obj As System.Management.ManagementObject, DATA As System.Management.PropertyData
        For Each Obj In Cn.Get()
            For Each DATA In Obj.Properties
                If DATA.Name = "NumberOfBlocks" Then
                    ' Compares each partition's block count text with every entry of
                    ' frmDocument.CboUser, and the first equal pair returns True.
                    For numDrive = 0 To frmDocument.CboUser.Items.Count - 1
                        If frmDocument.CboUser.Items(numDrive).ToString = DATA.Value.ToString Then
                            FindKey = True
                            Exit Function
                        End If
                    Next
                End If
            Next
        Next
    End Function

End Module
