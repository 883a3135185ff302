' Reprojects survey coordinates between two grid systems, each chosen as WGS84 or VN2000 with its
' own central meridian and zone setting, for the rows of a table and for the polyline vertices of
' the open drawing. Command1_Click reads the old meridian and scale factor, then feeds each point
' through DoiXY. DoiXY works on shared module-level X and Y and writes its result back into them.
' DoiXY also reads the new system's combo boxes, meridian boxes and option button directly, so
' those controls must hold valid values before a run. Changing the new system or its zone setting
' reruns the table conversion only.
Option Strict Off
Option Explicit On

Friend Class frmCDTDBV
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' i and k are the row and vertex counters of Command1_Click. aa and bb are assigned there and
    ''' read by DoiXY, which is only called after they are set.
    ''' </summary>
    Dim i, j, k, nd, de, mi As Short
    Dim se, deg, bb, aa, NN, Dx, Dy, Dz, Wx, Wy, Wz, Dm As Double

    Private Sub frmCDTDBV_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        ' Puts the main document window back to full size once this form is gone.
        frmDocument.WindowState = System.Windows.Forms.FormWindowState.Maximized
    End Sub
    Private Sub frmCDTDBV_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing disposes the form at once, which in turn runs the Disposed handler above.
        Me.Dispose()
    End Sub

    Private Sub frmCDTDBV_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Both systems start as VN2000 with the 3* zone setting, so a run with no changes
        ' reprojects VN2000 to VN2000.
        cboHecu.Text = "VN2000"
        cboHemoi.Text = "VN2000"
        CboMuichieucu.Text = "3*"
        CboMuichieumoi.Text = "3*"
    End Sub
	
	Public Sub mnuHuongdan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Dim Duongdan As String
		' The help file is expected beside the executable and is opened with the Windows HTML Help
		' viewer.
		Duongdan = My.Application.Info.DirectoryPath & "\help.chm"
		Process.Start("hh.exe", Duongdan)
	End Sub
	
	Public Sub mnuthoat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Me.Dispose()
	End Sub
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        ' With On Error Resume Next, a failing statement is skipped and the row loop keeps going.
        ' Meridian text that is not a number is caught first: the run stops with a message.
        On Error Resume Next
        Dim nLayer As Integer
        Dim nEntity As Integer
        ' These are the WGS84 ellipsoid's semi-major and semi-minor axes in metres. Every branch
        ' of DoiXY passes them, whichever datum is involved.
        aa = 6378137
        bb = 6356752.31424783
        Dim KVD, M0, KVDmoi As Double
        ' Sets the scale factor on the central meridian: "3*" gives 0.9999, and any other text
        ' gives 0.9996.
        If CboMuichieucu.Text = "3*" Then
            M0 = 0.9999
        Else
            M0 = 0.9996
        End If
        ' Central meridian is degrees plus minutes/60, then converted to radians. For example, 105
        ' and 30 give 105.5 degrees, which is 1.84132 rad. Option Strict Off lets the text boxes
        ' convert implicitly; an empty or non-numeric box raises, and nothing is converted.
        Err.Clear()
        KVD = txtDocu.Text + txtPhutcu.Text / 60
        If Err.Number <> 0 Then
            MsgBox("Kinh tuyến trục của hệ cũ không hợp lệ.", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If
        ' DoiXY reads the new meridian the same way; it is tried here first.
        KVDmoi = txtDomoi.Text + txtPhutmoi.Text / 60
        If Err.Number <> 0 Then
            MsgBox("Kinh tuyến trục của hệ mới không hợp lệ.", MsgBoxStyle.Exclamation, "Thông báo")
            Exit Sub
        End If
        KVD = KVD * Pi / 180
        For i = 0 To Table1.RowCount - 1
            ' Rows missing either coordinate are skipped. Val turns a non-numeric cell into 0, and
            ' that 0 is then converted like a real point.
            If (Table1.Rows(i).Cells(1).Value <> Nothing) And (Table1.Rows(i).Cells(2).Value <> Nothing) Then
                X = Val(Table1.Rows(i).Cells(1).Value)
                Y = Val(Table1.Rows(i).Cells(2).Value)
                ' DoiXY reads X and Y as input and overwrites them with the result, so they must
                ' be set just before each call.
                DoiXY(M0, KVD)
                ' The new X, Y go beside the old ones, in the table's next two numeric columns.
                Table1.Rows(i).Cells(3).Value = Format(X, "0.000")
                Table1.Rows(i).Cells(4).Value = Format(Y, "0.000")
            End If
        Next
        ' The drawing's polyline vertices go the same way, drawing x being Y and drawing y X. Only the
        ' button does this: the list handlers rerun the table alone, which must not convert the drawing twice.
        If sender Is Command1 Then
            nLayer = frmDrawing.Draw.GetFirstLayer
            ' Layers and entities are walked by handle, and a handle of 0 ends each list. Only
            ' polylines are converted; other entity types keep their coordinates.
            While nLayer <> 0
                nEntity = frmDrawing.Draw.LayerGetFirstEntity(nLayer)
                While nEntity <> 0
                    If frmDrawing.Draw.EntityGetType(nEntity) = dpType.plPolyLine Then
                        For k = 0 To frmDrawing.Draw.PlineGetNumVers(nEntity) - 1
                            X = frmDrawing.Draw.PlineGetY(nEntity, k)
                            Y = frmDrawing.Draw.PlineGetX(nEntity, k)
                            DoiXY(M0, KVD)
                            frmDrawing.Draw.PlinePutX(nEntity, k, Y)
                            frmDrawing.Draw.PlinePutY(nEntity, k, X)
                        Next
                    End If
                    nEntity = frmDrawing.Draw.LayerGetNextEntity(nLayer, nEntity)
                End While
                nLayer = frmDrawing.Draw.GetNextLayer(nLayer)
            End While
            ' The drawing is redrawn once, after all vertices have been written.
            frmDrawing.Draw.Update()
        End If
    End Sub

    ''' <summary>
    ''' Converts module X, Y from the old system, zone and meridian (M0, KVD) to the new ones, in place.
    ''' </summary>
    Private Sub DoiXY(ByVal M0 As Double, ByVal KVD As Double)
        ' A statement that fails is skipped, so X and Y may keep earlier values, and the caller
        ' still writes them out.
        On Error Resume Next
        Dim KVDmoi, M0moi As Double
        ' Only "WGS84" and "VN2000" are matched, in both combo boxes. Any other text leaves X and
        ' Y as they came in, so the result columns show the input copied across.
        Select Case cboHecu.Text
            Case "WGS84"
                XYtoBL(aa, bb, M0, X, Y, KVD)
                ' The grid-to-geographic result comes back as one space-separated string, and its
                ' first two fields become B and L.
                MangXau = Split(XYtoBL(aa, bb, M0, X, Y, KVD), " ")
                B = Val(MangXau(0))
                L = Val(MangXau(1))
                Select Case cboHemoi.Text
                    Case "WGS84"
                        If CboMuichieumoi.Text = "3*" Then
                            M0moi = 0.9999
                        Else
                            M0moi = 0.9996
                        End If
                        KVDmoi = txtDomoi.Text + txtPhutmoi.Text / 60
                        KVDmoi = KVDmoi * Pi / 180
                        ' With the same datum on both sides, only the projection changes, using
                        ' the new scale factor and central meridian.
                        MangXau = Split(BLtoXY(aa, bb, M0moi, B, L, KVDmoi), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                    Case "VN2000"

                        ' Height is taken as 0. The chain goes from geographic to three-axis X, Y,
                        ' Z, then through the datum shift, then back to geographic before
                        ' projecting.
                        MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                        Z = Val(MangXau(2))

                        ' This direction always passes False. The reverse direction below takes
                        ' the flag from optTSBTNMT instead.
                        MangXau = Split(XYZ_WGS84toXYZ_VN2000(X, Y, Z, False), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                        Z = Val(MangXau(2))

                        MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                        B = Val(MangXau(0))
                        L = Val(MangXau(1))
                        H = Val(MangXau(2))

                        If CboMuichieumoi.Text = "3*" Then
                            M0moi = 0.9999
                        Else
                            M0moi = 0.9996
                        End If
                        KVDmoi = txtDomoi.Text + txtPhutmoi.Text / 60
                        KVDmoi = KVDmoi * Pi / 180

                        MangXau = Split(BLtoXY(aa, bb, M0moi, B, L, KVDmoi), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                End Select
            Case "VN2000"
                XYtoBL(aa, bb, M0, X, Y, KVD)
                MangXau = Split(XYtoBL(aa, bb, M0, X, Y, KVD), " ")
                B = Val(MangXau(0))
                L = Val(MangXau(1))
                Select Case cboHemoi.Text
                    Case "WGS84"
                        MangXau = Split(BLHtoXYZ(aa, bb, B, L, 0), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                        Z = Val(MangXau(2))

                        ' optTSBTNMT.Checked is passed straight to the shift as its fourth
                        ' argument, so that option only affects the VN2000 to WGS84 direction.
                        MangXau = Split(XYZ_VN2000toXYZ_WGS84(X, Y, Z, optTSBTNMT.Checked), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                        Z = Val(MangXau(2))

                        MangXau = Split(XYZtoBLH(aa, bb, X, Y, Z), " ")
                        B = Val(MangXau(0))
                        L = Val(MangXau(1))
                        H = Val(MangXau(2))

                        If CboMuichieumoi.Text = "3*" Then
                            M0moi = 0.9999
                        Else
                            M0moi = 0.9996
                        End If
                        KVDmoi = txtDomoi.Text + txtPhutmoi.Text / 60
                        KVDmoi = KVDmoi * Pi / 180

                        MangXau = Split(BLtoXY(aa, bb, M0moi, B, L, KVDmoi), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                    ' With the same datum again, there is no shift: the point is only reprojected
                    ' to the new zone and meridian.
                    Case "VN2000"
                        If CboMuichieumoi.Text = "3*" Then
                            M0moi = 0.9999
                        Else
                            M0moi = 0.9996
                        End If
                        KVDmoi = txtDomoi.Text + txtPhutmoi.Text / 60
                        KVDmoi = KVDmoi * Pi / 180

                        MangXau = Split(BLtoXY(aa, bb, M0moi, B, L, KVDmoi), " ")
                        X = Val(MangXau(0))
                        Y = Val(MangXau(1))
                End Select
        End Select
    End Sub

    Private Sub cboHecu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHecu.SelectedIndexChanged
        ' Each branch enables the same meridian and zone controls for both sides. Once both combo
        ' boxes hold WGS84 or VN2000, every one of those controls is on. Unmatched text changes
        ' nothing.
        Select Case cboHecu.Text
            Case "WGS84"
                txtDocu.Enabled = True
                txtPhutcu.Enabled = True
                lbDocu.Enabled = True
                lbPhutcu.Enabled = True
                lbMCcu.Enabled = True
                CboMuichieucu.Enabled = True

                Select Case cboHemoi.Text
                    Case "WGS84"
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                    Case "VN2000"
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                End Select

            Case "VN2000"
                txtDocu.Enabled = True
                txtPhutcu.Enabled = True
                lbDocu.Enabled = True
                lbPhutcu.Enabled = True
                lbMCcu.Enabled = True
                CboMuichieucu.Enabled = True

                Select Case cboHemoi.Text
                    Case "WGS84"
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                    Case "VN2000"
                        txtDomoi.Enabled = True
                        txtPhutmoi.Enabled = True
                        lbDomoi.Enabled = True
                        lbPhutmoi.Enabled = True
                        lbMCmoi.Enabled = True
                        CboMuichieumoi.Enabled = True
                End Select
        End Select
    End Sub

    Private Sub cboHemoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHemoi.SelectedIndexChanged
        ' Refreshes the control states for the new choice, then reconverts every table row. Each
        ' row is read from its original columns 1 and 2, so repeated changes do not compound.
        cboHecu_SelectedIndexChanged(sender, e)
        Command1_Click(sender, e)
    End Sub

    Private Sub CboMuichieumoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboMuichieumoi.SelectedIndexChanged
        ' A new zone setting changes M0moi inside DoiXY, so the table's result columns are
        ' recomputed.
        Command1_Click(sender, e)
    End Sub
End Class
