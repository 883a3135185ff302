' Registers a DLL that sits next to the executable as an AutoCAD application under the current
' user's registry, and can also remove or list such registrations. A combo box picks the target
' version and keeps it in a field. The load and unload buttons both act on that field and on the
' DLL path field. Create writes the per-application key. The unload handler deletes that same
' subkey under the parent path that KeyFromAutoCADVersion returns. The three version-to-path
' tables must stay identical, or registering and removing will touch different keys.
Imports Microsoft.Win32

Public Class frmRegisterAutocad

    ''' <summary>
    ''' Path of the DLL in the application's folder. Its file name without extension, "dpsfc",
    ''' becomes the subkey name both when registering and when removing, so both buttons reach the
    ''' same key.
    ''' </summary>
    Private pathAsemblies As String = My.Application.Info.DirectoryPath & "\dpsfc.dll"
    ''' <summary>
    ''' Currently chosen version, which only the combo's SelectedIndexChanged handler changes. It
    ''' starts at AutoCAD2007 so that it matches the text set on load even if no index-change event
    ''' fires.
    ''' </summary>
    Private CADVersion As AutoCADVersion = AutoCADVersion.AutoCAD2007
    ''' <summary>
    ''' The values 0 to 8 follow the same order as the combo box items, and the index handler
    ''' depends on that order.
    ''' </summary>
    Public Enum AutoCADVersion
        AutoCAD2007 = 0
        AutoCAD2008 = 1
        AutoCAD2009 = 2
        AutoCAD2010 = 3
        AutoCAD2011 = 4
        AutoCAD2012 = 5
        AutoCAD2013 = 6
        AutoCAD2014 = 7
        AutoCAD2015 = 8
    End Enum

    Private Sub frmRegisterAutocad_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' This sets only the displayed text. The field above already holds the matching version.
        Me.cboAutoCADversion.Text = "AutoCAD2007"
    End Sub

    Public Shared Function Create(ByVal assembly As String, ByVal version As AutoCADVersion) As Boolean
        ' For "...\dpsfc.dll" this gives "dpsfc", so the key becomes "...\Applications\dpsfc"
        ' under HKEY_CURRENT_USER.
        Dim subkeyName As String = System.IO.Path.GetFileNameWithoutExtension(assembly)
        Dim keyCode As Microsoft.Win32.RegistryKey = Nothing
        ' Each case appends the subkey name to a version-specific Applications path. CreateSubKey
        ' opens the key if it exists and creates the whole chain if it does not.
        Select Case version
            Case AutoCADVersion.AutoCAD2007
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R17.0\ACAD-5001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2008
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R17.1\ACAD-6001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2009
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R17.2\ACAD-7001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2010
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R18.0\ACAD-8001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2011
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R18.1\ACAD-9001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2012
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R18.2\ACAD-A001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2013
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R19.0\ACAD-B001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2014
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R19.1\ACAD-D001:409\Applications\" & subkeyName)
            Case AutoCADVersion.AutoCAD2015
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R20.0\ACAD-E001:409\Applications\" & subkeyName)
        End Select
        ' Re-registering overwrites these values in place. LOADER stores the full DLL path, and
        ' the two numeric settings are written explicitly as DWORD values.
        keyCode.SetValue("DESCRIPTION", "CalviMex for AutoCAD by SAMPLE AUTHOR")
        keyCode.SetValue("LOADCTRLS", 2, RegistryValueKind.DWord)
        keyCode.SetValue("MANAGED", 1, RegistryValueKind.DWord)
        keyCode.SetValue("LOADER", assembly)
        ' The key is closed after the writes, and True is then returned. A registry call that
        ' fails raises an exception rather than producing False.
        keyCode.Close()
        Return True
    End Function

    ''' <summary>
    ''' Returns the parent Applications path, with its trailing backslash, for a version. An enum
    ''' value outside the listed cases yields the empty string.
    ''' </summary>
    Public Shared Function KeyFromAutoCADVersion(ByVal version As AutoCADVersion) As String
        Dim key As String = String.Empty
        Select Case version
            Case AutoCADVersion.AutoCAD2007
                Return "Software\Autodesk\AutoCAD\R17.0\ACAD-5001:409\Applications\"
            Case AutoCADVersion.AutoCAD2008
                Return "Software\Autodesk\AutoCAD\R17.1\ACAD-6001:409\Applications\"
            Case AutoCADVersion.AutoCAD2009
                Return "Software\Autodesk\AutoCAD\R17.2\ACAD-7001:409\Applications\"
            Case AutoCADVersion.AutoCAD2010
                Return "Software\Autodesk\AutoCAD\R18.0\ACAD-8001:409\Applications\"
            Case AutoCADVersion.AutoCAD2011
                Return "Software\Autodesk\AutoCAD\R18.1\ACAD-9001:409\Applications\"
            Case AutoCADVersion.AutoCAD2012
                Return "Software\Autodesk\AutoCAD\R18.2\ACAD-A001:409\Applications\"
            Case AutoCADVersion.AutoCAD2013
                Return "Software\Autodesk\AutoCAD\R19.0\ACAD-B001:409\Applications\"
            Case AutoCADVersion.AutoCAD2014
                Return "Software\Autodesk\AutoCAD\R19.1\ACAD-D001:409\Applications\"
            Case AutoCADVersion.AutoCAD2015
                Return "Software\Autodesk\AutoCAD\R20.0\ACAD-E001:409\Applications\"
        End Select
        Return key
    End Function

    ''' <summary>
    ''' Lists the application subkeys registered for a version. Because this uses CreateSubKey, a
    ''' missing parent path is created and the result is then an empty list. Only names are
    ''' returned, not the LOADER paths.
    ''' </summary>
    Public Shared Function ReadAssemblies(ByVal version As AutoCADVersion) As List(Of String)
        Dim keyCode As Microsoft.Win32.RegistryKey = Nothing
        Dim lstAssemblies As List(Of String) = New List(Of String)
        Select Case version
            Case AutoCADVersion.AutoCAD2007
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R17.0\ACAD-5001:409\Applications\")
            Case AutoCADVersion.AutoCAD2008
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R17.1\ACAD-6001:409\Applications\")
            Case AutoCADVersion.AutoCAD2009
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R17.2\ACAD-7001:409\Applications\")
            Case AutoCADVersion.AutoCAD2010
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R18.0\ACAD-8001:409\Applications\")
            Case AutoCADVersion.AutoCAD2011
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R18.1\ACAD-9001:409\Applications\")
            Case AutoCADVersion.AutoCAD2012
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R18.2\ACAD-A001:409\Applications\")
            Case AutoCADVersion.AutoCAD2013
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R19.0\ACAD-B001:409\Applications\")
            Case AutoCADVersion.AutoCAD2014
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R19.1\ACAD-D001:409\Applications\")
            Case AutoCADVersion.AutoCAD2015
                keyCode = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Autodesk\AutoCAD\R20.0\ACAD-E001:409\Applications\")
        End Select
        ' Each subkey name is one registered application, for example "dpsfc" after Create has
        ' run.
        For Each name As String In keyCode.GetSubKeyNames()
            lstAssemblies.Add(name)
        Next
        keyCode.Close()
        Return lstAssemblies
    End Function

    Private Sub cboAutoCADversion_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboAutoCADversion.SelectedIndexChanged
        ' Maps the list position to the enum. For example, index 3 gives AutoCAD2010, and -1 (no
        ' selection) falls to Case Else and gives AutoCAD2007.
        Select Case Me.cboAutoCADversion.SelectedIndex
            Case 0
                CADVersion = AutoCADVersion.AutoCAD2007
            Case 1
                CADVersion = AutoCADVersion.AutoCAD2008
            Case 2
                CADVersion = AutoCADVersion.AutoCAD2009
            Case 3
                CADVersion = AutoCADVersion.AutoCAD2010
            Case 4
                CADVersion = AutoCADVersion.AutoCAD2011
            Case 5
                CADVersion = AutoCADVersion.AutoCAD2012
            Case 6
                CADVersion = AutoCADVersion.AutoCAD2013
            Case 7
                CADVersion = AutoCADVersion.AutoCAD2014
            Case 8
                CADVersion = AutoCADVersion.AutoCAD2015
            Case Else
                CADVersion = AutoCADVersion.AutoCAD2007
        End Select
    End Sub

    Private Sub btLoadAssemblies_Click(sender As System.Object, e As System.EventArgs) Handles btLoadAssemblies.Click
        ' Registers the DLL for the version currently held in the field. The icon shows success or
        ' failure.
        If Create(pathAsemblies, CADVersion) = True Then
            MessageBox.Show("Đã khởi tạo thành công!", "Thành công", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Không khởi tạo được!", "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub btExit_Click(sender As System.Object, e As System.EventArgs) Handles btExit.Click
        Me.Close()
    End Sub

    Private Sub btUnloadAssemblies_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUnloadAssemblies.Click
        ' Any runtime error from here on, whether opening or deleting, jumps to L0.
        On Error GoTo L0
        Dim RegKey As Microsoft.Win32.RegistryKey = Nothing
        ' The key is opened writable because DeleteSubKey needs write access. The result is
        ' Nothing when the version's Applications path does not exist.
        RegKey = Registry.CurrentUser.OpenSubKey(KeyFromAutoCADVersion(CADVersion), True)
        If Not (RegKey Is Nothing) Then
            ' Deletes the "dpsfc" subkey. If it was never registered, DeleteSubKey throws, and
            ' control passes to L0.
            RegKey.DeleteSubKey(System.IO.Path.GetFileNameWithoutExtension(pathAsemblies))
            RegKey.Close()
            MessageBox.Show("Đã hủy khởi tạo thành công!", "Hủy thành công", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Đã khởi tạo đâu mà hủy!", "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Stops the success path from running on into the error handler.
        Exit Sub
L0:
        ' Releases the key if it was opened, then shows the same error as when the parent path is
        ' missing.
        If Not (RegKey Is Nothing) Then RegKey.Close()
        MessageBox.Show("Đã khởi tạo đâu mà hủy!", "Lỗi", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class
