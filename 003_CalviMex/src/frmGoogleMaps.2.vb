' Keeps the map view and window layout from one session to the next in a per-form key under the
' current user's registry. Closing writes the map centre, zoom, map type and three combo box
' texts, plus the window size and position when the window is larger than 100 pixels each way.
' Loading reads these values back, or uses fixed defaults centred on Hanoi when there is no key.
' Load then sets up map dragging, tile access, a marker overlay and the location list. Resizing
' lays the map control out beside the table panel or across the full form width.
Imports GMap.NET
Imports GMap.NET.WindowsForms

Partial Public Class frmGoogleMaps
    Inherits System.Windows.Forms.Form

    Private WithEvents splitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents dlgCommonDialogOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents tbStandard As System.Windows.Forms.ToolStrip
    Public WithEvents tbSeparator1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents DlgCommonDialogSave As System.Windows.Forms.SaveFileDialog
    Public WithEvents mnuViewGmaps As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuViewCAD As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents mnuGEarth As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tbDraw As System.Windows.Forms.ToolStrip
    Public WithEvents tbDraw_Polygone As System.Windows.Forms.ToolStripButton
    Public WithEvents tbDraw_Rect As System.Windows.Forms.ToolStripButton
    Public WithEvents tbDraw_Arc As System.Windows.Forms.ToolStripButton
    Public WithEvents tbDraw_Circle As System.Windows.Forms.ToolStripButton
    Public WithEvents tbDraw_Spline As System.Windows.Forms.ToolStripButton
    Public WithEvents tbDraw_Ellipse As System.Windows.Forms.ToolStripButton
    Public WithEvents tbDraw_EllipseArc As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbDraw_Button11 As System.Windows.Forms.ToolStripButton
    Public WithEvents _tbDraw_Button12 As System.Windows.Forms.ToolStripButton

#Region "Form functions"

    Private Sub frmGoogleMaps_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\App\", True)
        If regKey IsNot Nothing Then regKey.Close()
        ' The subkey name is "CalviMex-" joined with the form's Name, so each form has its own
        ' entry. CreateSubKey opens the key if it already exists, so the writes below always have
        ' a key to write to.
        regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\App\" + "CalviMex-" & Me.Name)
        regKey.SetValue("SetDefaultPositionLat", _GMapControl1.Position.Lat)
        regKey.SetValue("SetDefaultPositionLng", _GMapControl1.Position.Lng)
        regKey.SetValue("CoodinateStype", tcboHetoado.Text)
        regKey.SetValue("Zone", tcboMuichieu.Text)
        regKey.SetValue("Province", tcboTinh.Text)
        regKey.SetValue("GMapsType", tbCbGMapsType.Text)
        regKey.SetValue("zoom", _GMapControl1.Zoom)
        ' Size and position are written only when both dimensions exceed 100 pixels. A window 100
        ' pixels or smaller either way leaves the stored layout unchanged.
        If Me.Height > 100 And Me.Width > 100 Then
            regKey.SetValue("Height", Me.Height)
            regKey.SetValue("Width", Me.Width)
            regKey.SetValue("Left", Me.Left)
            regKey.SetValue("Top", Me.Top)
            regKey.Close()
        End If
        regKey.Close()
    End Sub

    Private Sub frmGoogleMaps_Load(sender As Object, e As EventArgs) Handles Me.Load
        Table1.Clear()
        Table1.Columns(0).HeaderCell.Value = "Tên điểm"
        Dim regKey As Microsoft.Win32.RegistryKey
        regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\App\" + "CalviMex-" & Me.Name, True)
        If Not regKey Is Nothing Then
            ' GetValue returns Object, so each value is converted implicitly to the target type. A
            ' value that is missing under an existing key comes back as Nothing.
            _GMapControl1.Position = New PointLatLng(regKey.GetValue("SetDefaultPositionLat"), regKey.GetValue("SetDefaultPositionLng"))
            tbCbGMapsType.Text = regKey.GetValue("GMapsType")
            _GMapControl1.Zoom = CInt(regKey.GetValue("zoom"))
            tcboHetoado.Text = regKey.GetValue("CoodinateStype")
            tcboMuichieu.Text = regKey.GetValue("Zone")
            tcboTinh.Text = regKey.GetValue("Province")
            ' If the size was never saved, GetValue gives Nothing and CInt turns it into 0. The
            ' test then fails, and the window opens at 800 by 600 at the screen origin.
            If CInt(regKey.GetValue("Height")) > 100 And CInt(regKey.GetValue("Width")) > 100 Then
                Me.Height = regKey.GetValue("Height")
                Me.Width = regKey.GetValue("Width")
                Me.Left = regKey.GetValue("Left")
                Me.Top = regKey.GetValue("Top")
            Else
                Me.Height = 600
                Me.Width = 800
                Me.Left = 0
                Me.Top = 0
            End If
            regKey.Close()
        Else
            ' With no saved key, GMap.NET centres the map by a keyword search. Fixed defaults fill
            ' the combo boxes and set a 1045 by 624 window.
            _GMapControl1.SetPositionByKeywords("Hanoi, Vietnam")
            tbCbGMapsType.Text = "GoogleMap"
            tcboHetoado.Text = "VN2000 (XY)"
            tcboTinh.Text = "Hà Nội"
            tcboMuichieu.Text = "3*"
            Me.Height = 624
            Me.Width = 1045
            Me.Left = 0
            Me.Top = 0
        End If
        ' Panning uses the middle mouse button, so left-button clicks on the map do not start a
        ' drag.
        _GMapControl1.DragButton = Windows.Forms.MouseButtons.Middle
        ' ServerAndCache makes the shared GMaps singleton fetch tiles from the server and keep
        ' them in its local cache. The setting applies to the whole process.
        GMap.NET.Singleton(Of GMap.NET.GMaps).Instance.Mode = AccessMode.ServerAndCache
        markerOverlay = New GMapOverlay(MARKERS)
        _GMapControl1.Overlays.Add(markerOverlay)
        _locations = New MyBindingList
        ' The removal handler is attached only here. Init creates its list without it.
        AddHandler _locations.ItemRemoved, AddressOf ItemRemovedHandler
    End Sub

    Private Sub frmGoogleMaps_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' SizeChanged runs the same layout code as Resize.
        frmGoogleMaps_Resize(sender, e)
    End Sub

    Private Sub frmGoogleMaps_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        GMapControl1.Top = 38
        GMapControl1.Left = 8
        ' The map control is 100 pixels shorter than the form; for example, a form 624 high gives
        ' a map 524 high.
        GMapControl1.Height = Me.Height - 100

        splitContainer1.Visible = tbTable.Checked
        If tbTable.Checked = True Then
            If Me.WindowState <> FormWindowState.Minimized Then
                ' The map width comes from the split container's position before the next line
                ' moves it. The container is then placed 20 pixels in from the right: a form 1045
                ' wide with a 300-wide container puts it at Left 725.
                GMapControl1.Width = splitContainer1.Location.X + splitContainer1.Panel1.Width - 15
                splitContainer1.Left = Me.Width - splitContainer1.Width - 20
            End If
        Else
            ' Without the table, the map spans the form width minus 35; for example, a form 1045
            ' wide gives a map 1010 wide.
            GMapControl1.Width = Me.Width - 35
        End If
    End Sub

    ''' <summary>
    ''' Repeats Load's map setup. Each call adds one more marker overlay to the control and replaces
    ''' the location list.
    ''' </summary>
    Private Sub Init()
        GMap.NET.Singleton(Of GMap.NET.GMaps).Instance.Mode = AccessMode.ServerAndCache
        markerOverlay = New GMapOverlay(MARKERS)
        _GMapControl1.Overlays.Add(markerOverlay)
        _locations = New MyBindingList

    End Sub

#End Region

End Class
