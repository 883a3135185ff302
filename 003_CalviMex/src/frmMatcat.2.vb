' Fills combo boxes from the drawing's layers and sets up three data grids: BangTD, and BangTNTrai
' and BangTNPhai for the left and right sides. It also keeps a minimum layout on resize and
' gathers range statistics from BangTD. Load builds the recent-file menu from Matcat.xml in the
' user's documents folder. Closing saves that menu and then disposes the form, and disposal
' returns frmDrawing to its normal window state. MaxMinTD walks BangTD from row 0 down to the
' first incomplete row and leaves its results in class-level fields such as nCoc, LenCocMax and
' CongdonTDmax.
Partial Class frmMatcat
    Inherits System.Windows.Forms.Form

    Public WithEvents chkXemcoc As System.Windows.Forms.CheckBox
    Public WithEvents TextBox1 As System.Windows.Forms.TextBox
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents chkGiaoDuong As System.Windows.Forms.CheckBox
    Public WithEvents btChonLopDuong As System.Windows.Forms.Button
    Public WithEvents chkGiaoNha As System.Windows.Forms.CheckBox
    Public WithEvents btChonLopNha As System.Windows.Forms.Button
    Public WithEvents chkGiaoTuong As System.Windows.Forms.CheckBox
    Public WithEvents btChonLopTuong As System.Windows.Forms.Button
    Public WithEvents tbHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents chkMSS As System.Windows.Forms.CheckBox
    Public WithEvents radBanve As System.Windows.Forms.RadioButton
    Public WithEvents radLytrinh As System.Windows.Forms.RadioButton
    Public WithEvents mruList As CalviMex.CMRmedia.MRUMenu

    Private Sub frmMatcat_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDrawing.WindowState = System.Windows.Forms.FormWindowState.Normal
    End Sub

    Private Sub frmMatcat_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Saving has to come before Dispose, which tears down the form that owns the menu.
        Me.mruList.Save()
        Me.Dispose()
    End Sub

    Private Sub frmMatcat_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' FileName and MaxItems are set before Load, so the list is read from that file and held
        ' to five entries.
        mruList = New CMRmedia.MRUMenu(RecentToolStripMenuItem, Me)
        mruList.FileName = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\CalviMex\Matcat.xml"
        mruList.MaxItems = 5
        mruList.Load()
        Dim nLayerTuyen As Integer
        ' Layers only match in sequence, because each one is compared with the current counter. A
        ' layer named Tuyen2 that comes before Tuyen1 in layer order is skipped.
        nLayerTuyen = 1
        Me.cboLayerBlockTD.Items.Clear()
        Me.cboLayerBlockTN.Items.Clear()
        Me.cboPlineName.Items.Clear()
        Dim nLayers As Integer
        nLayers = frmDrawing.Draw.GetFirstLayer()
        While nLayers <> 0
            If frmDrawing.Draw.LayerGetName(nLayers) = "Tuyen" & nLayerTuyen Then
                ' hEnt is a class-level field, so its last value stays after Load finishes.
                hEnt = frmDrawing.Draw.LayerGetFirstEntity(nLayers)
                While hEnt <> 0
                    If frmDrawing.Draw.EntityGetType(hEnt) = dpType.plPolyLine Then
                        ' The counter goes up once per layer that holds a type 3 entity.
                        nLayerTuyen = nLayerTuyen + 1
                        Me.cboPlineName.Items.Add(frmDrawing.Draw.LayerGetName(nLayers))
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(nLayers, hEnt)
                        ' Stopping at the first polyline keeps a layer from being counted or
                        ' listed twice.
                        Exit While
                    Else
                        hEnt = frmDrawing.Draw.LayerGetNextEntity(nLayers, hEnt)
                    End If
                End While
            End If
            ' Every layer goes into both block-layer combos, whether or not it matched the Tuyen
            ' pattern.
            Me.cboLayerBlockTD.Items.Add(frmDrawing.Draw.LayerGetName(nLayers))
            Me.cboLayerBlockTN.Items.Add(frmDrawing.Draw.LayerGetName(nLayers))
            nLayers = frmDrawing.Draw.GetNextLayer(nLayers)
        End While

        ' If Tuyen1 and Tuyen2 each hold a polyline and come in that order, the counter ends at 3.
        ' The proposed name is then Tuyen3, the next free number.
        Me.cboPlineName.Text = "Tuyen" & nLayerTuyen
        ' The prompt text is added as the last item so that it can be shown as the selected text.
        Me.cboLayerBlockTD.Items.Add("Chọn lớp cần lọc")
        Me.cboLayerBlockTN.Items.Add("Chọn lớp cần lọc")
        Me.cboLayerBlockTD.Text = "Chọn lớp cần lọc"
        Me.cboLayerBlockTN.Text = "Chọn lớp cần lọc"
        ' This picks the second entry, so each entity combo needs at least two items already in
        ' its list.
        Me.cboEntTD.Text = Me.cboEntTD.Items.Item(1).ToString
        Me.cboEntTN.Text = Me.cboEntTN.Items.Item(1).ToString

        Me.BangTD.Clear()
        Me.BangTD.CurrentCell = Me.BangTD.Item(0, 0)

        Me.BangTD.Columns.Item(0).HeaderCell.Value = "   Tên cọc"
        Me.BangTD.Columns.Item(1).HeaderCell.Value = "  K.cách lẻ"
        Me.BangTD.Columns.Item(2).HeaderCell.Value = "  Cao độ TN"
        ' These columns are counted back from the end, so the last two headers stay right even if
        ' the column count changes.
        Me.BangTD.Columns.Item(BangTD.ColumnCount - 2).HeaderCell.Value = "  Góc chắn"
        Me.BangTD.Columns.Item(BangTD.ColumnCount - 1).HeaderCell.Value = "  Bán kính"
        ' Auto-uppercase is turned off and its menu entries are hidden for the left grid, and the
        ' same is done for the right grid below.
        Me.BangTNTrai.mnuAutoUcase.Checked = False
        Me.BangTNTrai.mnuAutoUcase.Visible = False
        Me.BangTNTrai.mnuAutotext.Visible = False
        Me.BangTNTrai.mnuSeparator3.Visible = False
        Me.BangTNTrai.Clear()
        Me.BangTNTrai.Columns.Item(0).Width = 80
        Me.BangTNTrai.Columns.Item(0).HeaderCell.Value = "   K.cách lẻ"
        Me.BangTNTrai.Columns.Item(1).Width = 80
        Me.BangTNTrai.Columns.Item(1).HeaderCell.Value = "  Cao độ TN"
        Me.BangTNTrai.Columns.Item(2).Width = 75
        Me.BangTNTrai.Columns.Item(2).HeaderCell.Value = "Mã địa vật"
        Me.BangTNTrai.Columns.Item(3).Width = 75
        Me.BangTNTrai.Columns.Item(3).HeaderCell.Value = "  Mô tả"

        Me.BangTNPhai.mnuAutoUcase.Checked = False
        Me.BangTNPhai.mnuAutoUcase.Visible = False
        Me.BangTNPhai.mnuAutotext.Visible = False
        Me.BangTNPhai.mnuSeparator3.Visible = False
        Me.BangTNPhai.Clear()
        Me.BangTNPhai.Columns.Item(0).Width = 80
        Me.BangTNPhai.Columns.Item(0).HeaderCell.Value = "   K.cách lẻ"
        Me.BangTNPhai.Columns.Item(1).Width = 80
        Me.BangTNPhai.Columns.Item(1).HeaderCell.Value = "  Cao độ TN"
        Me.BangTNPhai.Columns.Item(2).Width = 75
        Me.BangTNPhai.Columns.Item(2).HeaderCell.Value = "Mã địa vật"
        Me.BangTNPhai.Columns.Item(3).Width = 75
        Me.BangTNPhai.Columns.Item(3).HeaderCell.Value = "  Mô tả"

        Me.DataSTrai.Clear()
        Me.DataHTrai.Clear()
        Me.DataMTTrai.Clear()

        Me.DataSPhai.Clear()
        Me.DataHPhai.Clear()
        Me.DataMTPhai.Clear()
    End Sub

    Private Sub frmMatcat_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Setting Width or Height here raises Resize again, and that second pass lays out the
        ' controls at the corrected size.
        If Me.Width < 685 Then Me.Width = 685
        If Me.Height < 513 Then Me.Height = 513

        SSTab1.Top = 53
        SSTab1.Left = 141
        SSTab1.Width = Me.Width - 166
        SSTab1.Height = Me.Height - 111

        BangTD.Top = 5
        BangTD.Left = 4
        BangTD.Width = SSTab1.Width - 15
        BangTD.Height = SSTab1.Height - 32
        ListBoxTD.Height = SSTab1.Height - 34

        BangTNTrai.Top = 5
        BangTNTrai.Left = 121
        BangTNTrai.Width = SSTab1.Width - 135
        ' The half height is a Double that is rounded when it is stored. With SSTab1.Height at 402
        ' this gives 180, and the right grid then starts at 192.
        BangTNTrai.Height = SSTab1.Height / 2 - 21

        BangTNPhai.Top = BangTNTrai.Height + 12
        BangTNPhai.Left = 121
        BangTNPhai.Width = SSTab1.Width - 135
        BangTNPhai.Height = SSTab1.Height / 2 - 21

        lbPhai.Top = BangTNTrai.Height + 14
    End Sub

    Private Sub MaxMinTD()
        nCoc = 1
        ' Row 0 is read without any check, so its cells must hold values. ToString on an empty
        ' cell would throw.
        LenCocMax = Len(BangTD.Rows.Item(0).Cells(0).Value.ToString)
        CongdonTDmax = Val(BangTD.Rows.Item(0).Cells(1).Value)
        KcachleTDmin = Val(BangTD.Rows.Item(0).Cells(1).Value)
        KcachleTDmax = Val(BangTD.Rows.Item(0).Cells(1).Value)
        CaodoTDmax = Val(BangTD.Rows.Item(0).Cells(2).Value)
        CaodoTDmin = Val(BangTD.Rows.Item(0).Cells(2).Value)

        ' The loop counter is the class field i, so its final value stays after the loop.
        For Me.i = 1 To BangTD.RowCount - 1
            ' And evaluates all three tests. The loop ends at the first row that is missing a
            ' name, a distance or an elevation.
            If BangTD.Rows.Item(i).Cells(0).Value <> Nothing And BangTD.Rows.Item(i).Cells(1).Value <> Nothing And BangTD.Rows.Item(i).Cells(2).Value <> Nothing Then
                If LenCocMax < Len(BangTD.Rows.Item(i).Cells(0).Value.ToString) Then LenCocMax = Len(BangTD.Rows.Item(i).Cells(0).Value.ToString)
                If KcachleTDmax < Val(BangTD.Rows.Item(i).Cells(1).Value) Then KcachleTDmax = Val(BangTD.Rows.Item(i).Cells(1).Value)
                If KcachleTDmin > Val(BangTD.Rows.Item(i).Cells(1).Value) Then KcachleTDmin = Val(BangTD.Rows.Item(i).Cells(1).Value)
                ' If OptTD_KCle is checked, the distances are added up, otherwise the last value
                ' is kept. With distances 10, 20 and 15, checked gives 45 and unchecked gives 15.
                If OptTD_KCle.Checked = True Then CongdonTDmax = CongdonTDmax + Val(BangTD.Rows.Item(i).Cells(1).Value) _
                Else CongdonTDmax = Val(BangTD.Rows.Item(i).Cells(1).Value)
                If CaodoTDmax < Val(BangTD.Rows.Item(i).Cells(2).Value) Then CaodoTDmax = Val(BangTD.Rows.Item(i).Cells(2).Value)
                If CaodoTDmin > Val(BangTD.Rows.Item(i).Cells(2).Value) Then CaodoTDmin = Val(BangTD.Rows.Item(i).Cells(2).Value)
                ' nCoc counts row 0 plus each complete row after it.
                nCoc = nCoc + 1
            Else
                Exit For
            End If
        Next
        CongdonTDmax = CongdonTDmax
    End Sub

End Class
