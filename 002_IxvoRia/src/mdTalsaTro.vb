' Collects Windows helpers: constants and API declarations for the registry and volumes, reading a
' drive's volume serial number, saving and restoring a form's size and position under
' HKEY_CURRENT_USER, and a digit-by-digit conversion of a serial string. SaveSize and SetSize
' share the key layout Software\App\<form name>, with values Height, Width, Left and Top. So a
' form is restored only after a size has been saved under its Name.
Imports Microsoft.Win32
Module mdTalsaTro

    'handling windows api errors
    Public Const ERROR_SUCCESS As Short = 0
    Public Const ERROR_BADDB As Short = 1
    Public Const ERROR_BADKEY As Short = 2
    Public Const ERROR_CANTOPEN As Short = 3
    Public Const ERROR_CANTREAD As Short = 4
    Public Const ERROR_CANTWRITE As Short = 5
    Public Const ERROR_OUTOFMEMORY As Short = 6
    Public Const ERROR_INVALID_PARAMETER As Short = 7
    Public Const ERROR_ACCESS_DENIED As Short = 8
    'define branch keys for registry and other system constants
    Public Const HKEY_CLASSES_ROOT As Integer = &H80000000
    Public Const MAX_PATH As Short = 260
    Public Const REG_SZ As Short = 1
    'declare registry access api functions
    Declare Function RegCreateKey Lib "advapi32.dll" Alias "RegCreateKeyA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByRef phkResult As Integer) As Integer
    Declare Function RegSetValue Lib "advapi32.dll" Alias "RegSetValueA" (ByVal hKey As Integer, ByVal lpSubKey As String, ByVal dwType As Integer, ByVal lpData As String, ByVal cbData As Integer) As Integer

    Declare Function GetVolumeInformation Lib "kernel32.dll" Alias "GetVolumeInformationA" (ByVal lpRootPathName As String, ByVal lpVolumeNameBuffer As String, ByVal nVolumeNameSize As Short, ByRef lpVolumeSerialNumber As Integer, ByRef lpMaximumComponentLength As Integer, ByRef lpFileSystemFlags As Integer, ByVal lpFileSystemNameBuffer As String, ByVal nFileSystemNameSize As Integer) As Integer
    Declare Function GetDriveType Lib "kernel32" Alias "GetDriveTypeA" (ByVal nDrive As String) As Integer

    ''' <summary>
    ''' SaveSize and SetSize repeat this path as a literal rather than using RegPath, so changing
    ''' RegPath alone does not move their data.
    ''' </summary>
    Public RegPath As String = "Software\App\"

    ''' <summary>
    ''' Returns the volume serial number of a root path such as "C:\". The API's return code is
    ''' ignored, so a failed call yields 0. A serial with the top bit set comes back negative,
    ''' because the Integer is widened to Long.
    ''' </summary>
    Function GetSerialNumber(ByRef strDrive As String) As Long
        Dim SerialNum As Integer, ret As Integer
        Dim volName As String
        Dim fileSysFlags As Integer
        Dim fileSysName As String
        'Initialize Buffers
        volName = New String(CType(Chr(0), Char), 255)
        fileSysName = New String(CType(Chr(0), Char), 255)
        'Get the volume information
        ret = GetVolumeInformation(strDrive, volName, CShort(Len(volName)), SerialNum, 0, 0, fileSysName, Len(fileSysName))
        GetSerialNumber = SerialNum
    End Function
    Public Sub SaveSize(ByVal frm As Form)
        Dim RegKey As Microsoft.Win32.RegistryKey
        ' This opens the base key only to close it again; the values are written to the per-form
        ' subkey.
        RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\App\", True)
        ' Sizes of 100 or less, such as a minimised form, are not saved, so the last good size is
        ' kept.
        If (frm.Height > 100) And (frm.Width > 100) Then
            If RegKey IsNot Nothing Then RegKey.Close()
            ' CreateSubKey opens the key if it already exists, so repeated saves overwrite the
            ' four values.
            RegKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\App\" & frm.Name)
            RegKey.SetValue("Height", frm.Height)
            RegKey.SetValue("Width", frm.Width)
            RegKey.SetValue("Left", frm.Left)
            RegKey.SetValue("Top", frm.Top)
            RegKey.Close()
        Else
            If RegKey IsNot Nothing Then RegKey.Close()
        End If
    End Sub
    ''' <summary>
    ''' Applies the saved bounds of frm when both stored dimensions exceed 100. Otherwise it applies
    ''' 800 by 600 at the top-left corner (0,0).
    ''' </summary>
    Public Sub SetSize(ByVal frm As Form)
        Dim RegKey As Microsoft.Win32.RegistryKey
        RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\App\" & frm.Name, True)
        If RegKey Is Nothing = False Then
            ' A missing value comes back as Nothing, and CInt(Nothing) is 0, so incomplete data
            ' falls through to the defaults.
            If (CInt(RegKey.GetValue("Height")) > 100) And (CInt(RegKey.GetValue("Width")) > 100) Then
                frm.Height = RegKey.GetValue("Height")
                frm.Width = RegKey.GetValue("Width")
                frm.Left = RegKey.GetValue("Left")
                frm.Top = RegKey.GetValue("Top")
                RegKey.Close()
            Else
                frm.Height = 600
                frm.Width = 800
                frm.Left = 0
                frm.Top = 0
                RegKey.Close()
            End If
        Else
            frm.Height = 600
            frm.Width = 800
            frm.Left = 0
            frm.Top = 0
        End If

    End Sub

    Public Function InfoPC(ByVal Key As String, Name As String) As String

    End Function
    ''' <summary>
    ''' Replaces each digit d with 9 - d and leaves the order unchanged; for example, "305" becomes
    ''' "694".
    ''' </summary>
    Public Function ConvertSerial(ByVal Serial As String) As String
        ' Characters are stored from index 1, matching Mid's 1-based positions, so index 0 stays
        ' unused and the array holds up to 100 characters.
        Dim kTu(100) As String
        Dim i, j As Integer
        Dim Chuoi As String
        For i = 1 To Len(Serial)
            kTu(i) = Mid(Serial, i, 1)
        Next
        j = Len(Serial)
        For i = 1 To j
            ' Each one-character string is compared with numeric cases, so "0" through "9" match.
            ' Any case that doesn't match keeps its character unchanged.
            Select Case kTu(i)
                Case 0
                    kTu(i) = "9"
                Case 1
                    kTu(i) = "8"
                Case 2
                    kTu(i) = "7"
                Case 3
                    kTu(i) = "6"
                Case 4
                    kTu(i) = "5"
                Case 5
                    kTu(i) = "4"
                Case 6
                    kTu(i) = "3"
                Case 7
                    kTu(i) = "2"
                Case 8
                    kTu(i) = "1"
                Case 9
                    kTu(i) = "0"
            End Select
        Next
        Chuoi = ""
        For i = 1 To j
            Chuoi = Chuoi & kTu(i)
        Next
        Return Chuoi
    End Function
    Public Function FindSerial() As Boolean

    End Function
    Public Function FindKey() As Boolean

    End Function
End Module
