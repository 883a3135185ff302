' Connects the drawing form's menus, toolbars and status-bar keys to the embedded Draw CAD
' control, and adds a few terrain tools that work on a triangulated surface held in shared arrays.
' Most handlers pass one fixed numeric command code to Draw.Execute. Toolbar buttons usually call
' the matching menu handler, so both routes share one implementation. The terrain edits set the
' shared values LENH and VELAI before starting an interactive Draw command, and DAVEDM records
' that contours have been drawn. Other routines walk the triangle list (ntri, Tgiac, dinh) to
' label areas or to store the surface as a named block, and two event handlers show Draw's load,
' save and regen progress in the status strip.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports AxVECAD_OCXLib
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Partial Friend Class frmDrawing
    Inherits System.Windows.Forms.Form

#Region "Khai bao bien"
#End Region
    ''' <summary>
    ''' Each handler of this kind forwards one fixed command code to Draw.Execute and does nothing
    ''' else, so changing what a menu item does means changing only its code. Several menu items and
    ''' toolbar buttons send the same code, and they keep behaving alike only if those codes are
    ''' edited together.
    ''' </summary>
    Public Sub mnuXemtruockhiin_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuXemtruockhiin.Click
        Call Draw.Execute(903)
    End Sub
    'UPGRADE_WARNING: Event mnuZoomE.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Public Sub mnuZoomE_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomE.Click
        Call Draw.Execute(102)
    End Sub
    'UPGRADE_WARNING: Event mnuZoomIn.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Public Sub mnuZoomIn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomIn.Click
        Call Draw.Execute(103)
    End Sub
    'UPGRADE_WARNING: Event mnuZoomOut.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Public Sub mnuZoomOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomOut.Click
        Call Draw.Execute(104)
    End Sub
    'UPGRADE_WARNING: Event mnuZoomPre.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Public Sub mnuZoomPre_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomPre.Click
        Call Draw.Execute(107)
    End Sub
    'UPGRADE_WARNING: Event mnuZoomW.Click may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Public Sub mnuZoomW_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuZoomW.Click
        Call Draw.Execute(106)
    End Sub
    ''' <summary>
    ''' The layer, line-type and line-weight buttons each send a single Draw command code, like the
    ''' menu handlers above.
    ''' </summary>
    Private Sub tbLayer_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbLayer_Button1.Click
        Dim Button As ToolStripItem = eventSender
        Call Draw.Execute(801)
    End Sub
    Private Sub tbLinetype_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbLineType_Button1.Click
        Dim Button As ToolStripItem = eventSender
        Call Draw.Execute(804)
    End Sub
    Private Sub tbLineWeight_ButtonClick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _tbLineWeight_Button1.Click
        Dim Button As ToolStripItem = eventSender
        Call Draw.Execute(805)
    End Sub
    ''' <summary>
    ''' Drawing-tool buttons start an interactive Draw command by code. Code 205 is also sent by the
    ''' add-edge edit further down, which then configures and enables snapping.
    ''' </summary>
    Private Sub tbDraw_Line_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Line.Click
        Call Draw.Execute(205)
    End Sub
    Private Sub tbDraw_Polyline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Polyline.Click
        Call Draw.Execute(209)
    End Sub
    Private Sub tbDraw_Polygon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Polygon.Click
        Call Draw.Execute(210)
    End Sub
    Private Sub tbDraw_Rect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Rect.Click
        Call Draw.Execute(212)
    End Sub
    Private Sub tbDraw_Arc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Arc.Click
        Call Draw.Execute(228)
    End Sub
    Private Sub tbDraw_Circle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Circle.Click
        Call Draw.Execute(220)
    End Sub
    Private Sub tbDraw_Spline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Spline.Click
        Call Draw.Execute(242)
    End Sub
    Private Sub tbDraw_Ellipse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_Ellipse.Click
        Call Draw.Execute(211)
    End Sub
    Private Sub tbDraw_InsertBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_InsertBlock.Click
        Call Draw.Execute(252)
    End Sub
    Private Sub tbDraw_MakeBlock_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDraw_MakeBlock.Click
        Call Draw.Execute(257)
    End Sub
    Private Sub tbDraw_Point_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDraw_Button11.Click
        Call Draw.Execute(201)
    End Sub
    Private Sub tbDraw_Text_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDraw_Button12.Click
        Call Draw.Execute(245)
    End Sub
    ''' <summary>
    ''' Snap buttons each send a code in the 400s, and the codes do not follow button order (button
    ''' 3 sends 406, button 5 sends 404), so match buttons to codes by the code itself.
    ''' </summary>
    Private Sub _tbSnap_Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button1.Click
        Call Draw.Execute(402)
    End Sub
    Private Sub _tbSnap_Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button2.Click
        Call Draw.Execute(403)
    End Sub
    Private Sub _tbSnap_Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button3.Click
        Call Draw.Execute(406)
    End Sub
    Private Sub _tbSnap_Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button5.Click
        Call Draw.Execute(404)
    End Sub
    Private Sub _tbSnap_Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button6.Click
        Call Draw.Execute(409)
    End Sub
    Private Sub _tbSnap_Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button7.Click
        Call Draw.Execute(408)
    End Sub
    Private Sub _tbSnap_Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button8.Click
        Call Draw.Execute(407)
    End Sub
    Private Sub _tbSnap_Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button9.Click
        Call Draw.Execute(401)
    End Sub
    Private Sub _tbSnap_Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbSnap_Button10.Click
        Call Draw.Execute(405)
    End Sub
    ''' <summary>
    ''' Dimension buttons 1 to 6 send codes 290 to 295 in order, the same codes that the Linear,
    ''' Aligned, Ordinate, Radius, Diameter and Angular menu items send further down.
    ''' </summary>
    Private Sub _tbDimension_Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDimension_Button1.Click
        Call Draw.Execute(290)
    End Sub
    Private Sub _tbDimension_Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDimension_Button2.Click
        Call Draw.Execute(291)
    End Sub
    Private Sub _tbDimension_Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDimension_Button3.Click
        Call Draw.Execute(292)
    End Sub
    Private Sub _tbDimension_Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDimension_Button4.Click
        Call Draw.Execute(293)
    End Sub
    Private Sub _tbDimension_Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDimension_Button5.Click
        Call Draw.Execute(294)
    End Sub
    Private Sub _tbDimension_Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbDimension_Button6.Click
        Call Draw.Execute(295)
    End Sub
    ''' <summary>
    ''' The two inquiry buttons share codes 952 and 953 with the Distance and Area menu items.
    ''' </summary>
    Private Sub _tbInquiry_Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbInquiry_Button1.Click
        Call Draw.Execute(952)
    End Sub
    Private Sub _tbInquiry_Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbInquiry_Button2.Click
        Call Draw.Execute(953)
    End Sub
    ''' <summary>
    ''' Modify buttons send codes in the 310s that do not follow button order; for example, button
    ''' 14 sends 317.
    ''' </summary>
    Private Sub _tbModify_Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button1.Click
        Call Draw.Execute(311)
    End Sub
    Private Sub _tbModify_Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button2.Click
        Call Draw.Execute(312)
    End Sub
    Private Sub _tbModify_Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button3.Click
        Call Draw.Execute(316)
    End Sub
    Private Sub _tbModify_Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button4.Click

    End Sub
    Private Sub _tbModify_Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button5.Click

    End Sub
    Private Sub _tbModify_Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button6.Click
        Call Draw.Execute(313)
    End Sub
    Private Sub _tbModify_Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button7.Click
        Call Draw.Execute(314)
    End Sub
    Private Sub _tbModify_Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button8.Click
        Call Draw.Execute(315)
    End Sub
    Private Sub _tbModify_Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button9.Click

    End Sub
    Private Sub _tbModify_Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button10.Click
        Call Draw.Execute(319)
    End Sub
    Private Sub _tbModify_Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button11.Click
        Call Draw.Execute(320)
    End Sub
    Private Sub _tbModify_Button14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _tbModify_Button14.Click
        Call Draw.Execute(317)
    End Sub
    ''' <summary>
    ''' Top-toolbar file and edit buttons call the menu handlers with the same sender and event
    ''' arguments, so any change to a menu command's behaviour also applies to its button.
    ''' </summary>
    Private Sub tbTopNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopNew.Click
        Call mnuTaomoi_Click(sender, e)
    End Sub
    Private Sub tbTopOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopOpen.Click
        Call mnuMotep_Click(sender, e)
    End Sub
    Private Sub tbTopSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopSave.Click
        Call mnuSave_Click(sender, e)
    End Sub
    Private Sub tbTopPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopPrint.Click
        Call mnuInan_Click(sender, e)
    End Sub
    Private Sub tbTopPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopPreview.Click
        Call mnuXemtruockhiin_Click(sender, e)
    End Sub
    Private Sub tbTopUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopUndo.Click
        Call mnuUndo_Click(sender, e)
    End Sub
    Private Sub tbTopRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopRedo.Click
        Call mnuRedo_Click(sender, e)
    End Sub
    Private Sub tbTopCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopCut.Click
        Call mnuCat_Click(sender, e)
    End Sub
    Private Sub tbTopCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopCopy.Click
        Call mnuSaochep_Click(sender, e)
    End Sub
    Private Sub tbTopPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopPaste.Click
        Call mnuDan_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Pan and zoom buttons send the same codes as the View menu items. tbTopZoom, mnuZoom and
    ''' mnuZoomPre all send 107.
    ''' </summary>
    Private Sub tbTopPan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopPan.Click
        Call Draw.Execute(111)
    End Sub
    Private Sub tbTopZoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopZoom.Click
        Call Draw.Execute(107)
    End Sub
    Private Sub tbTopZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopZoomIn.Click
        Call Draw.Execute(103)
    End Sub
    Private Sub tbTopZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopZoomOut.Click
        Call Draw.Execute(104)
    End Sub
    Private Sub tbTopZoomW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopZoomW.Click
        Call Draw.Execute(106)
    End Sub
    Private Sub tbTopZoomE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopZoomE.Click
        Call Draw.Execute(102)
    End Sub
    Private Sub tbTopZoomP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbTopZoomP.Click
        Call Draw.Execute(105)
    End Sub
    Private Sub mnuMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMove.Click
        Call Draw.Execute(111)
    End Sub
    Private Sub mnuZoom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuZoom.Click
        Call Draw.Execute(107)
    End Sub
    ''' <summary>
    ''' Clicking a function-key panel in the status strip sends that key through the
    ''' VB6-compatibility SendKeys with wait set to True. The keystroke goes to the window that has
    ''' focus and is processed before the handler returns, so whatever responds to F3, F7, F8 or F9
    ''' also runs from a click.
    ''' </summary>
    Private Sub ToolStripStatusF3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusF3.Click
        Microsoft.VisualBasic.Compatibility.VB6.Support.SendKeys("{F3}", True)
    End Sub
    Private Sub ToolStripStatusF7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusF7.Click
        Microsoft.VisualBasic.Compatibility.VB6.Support.SendKeys("{F7}", True)
    End Sub
    Private Sub ToolStripStatusF8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusF8.Click
        Microsoft.VisualBasic.Compatibility.VB6.Support.SendKeys("{F8}", True)
    End Sub
    Private Sub ToolStripStatusF9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripStatusF9.Click
        Microsoft.VisualBasic.Compatibility.VB6.Support.SendKeys("{F9}", True)
    End Sub
    ''' <summary>
    ''' MouseDown and MouseUp switch the panel border between Sunken and Raised, so the panel looks
    ''' pressed while the mouse button is held down.
    ''' </summary>
    Private Sub ToolStripStatusF3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF3.MouseDown
        ToolStripStatusF3.BorderStyle = Border3DStyle.Sunken
    End Sub
    Private Sub ToolStripStatusF3_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF3.MouseUp
        ToolStripStatusF3.BorderStyle = Border3DStyle.Raised
    End Sub
    Private Sub ToolStripStatusF7_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF7.MouseDown
        ToolStripStatusF7.BorderStyle = Border3DStyle.Sunken
    End Sub
    Private Sub ToolStripStatusF7_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF7.MouseUp
        ToolStripStatusF7.BorderStyle = Border3DStyle.Raised
    End Sub
    Private Sub ToolStripStatusF8_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF8.MouseDown
        ToolStripStatusF8.BorderStyle = Border3DStyle.Sunken
    End Sub
    Private Sub ToolStripStatusF8_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF8.MouseUp
        ToolStripStatusF8.BorderStyle = Border3DStyle.Raised
    End Sub
    Private Sub ToolStripStatusF9_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF9.MouseDown
        ToolStripStatusF9.BorderStyle = Border3DStyle.Sunken
    End Sub
    Private Sub ToolStripStatusF9_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStripStatusF9.MouseUp
        ToolStripStatusF9.BorderStyle = Border3DStyle.Raised
    End Sub
    Private Sub tbProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbProperties.Click
        Call mnuProperties_Click(sender, e)
    End Sub
    Private Sub tbXemnhanh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbXemnhanh.Click
        ' Passes this form's window handle to Draw.NavCreate as an Int32, followed by fixed
        ' numeric arguments.
        Call Draw.NavCreate(Me.Handle.ToInt32, 1000, 100, 200, 200, 1024)
    End Sub
    ''' <summary>
    ''' Labels every triangle of the current surface with its 3D area and adds a total label. For
    ''' each triangle, the two edge vectors from vertex d1 give a cross product whose length is
    ''' twice the triangle's area, so H is half the square root of its squared length. Example:
    ''' vertices (0,0,0), (2,0,0) and (0,3,0) give a=2, m=3 and zero for the rest, so the cross
    ''' product has length 6 and H = 3.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Dim a, A2, b, c, m, n, K, H As Double
        Dim x1, x2, x3, y1, y2, y3, z1, z2, z3 As Double
        Dim Area As Double
        Dim txt As Integer
        For i = 1 To ntri
            x1 = dinh(Tgiac(i).d1).X
            y1 = dinh(Tgiac(i).d1).Y
            z1 = dinh(Tgiac(i).d1).Z
            x2 = dinh(Tgiac(i).d2).X
            y2 = dinh(Tgiac(i).d2).Y
            z2 = dinh(Tgiac(i).d2).Z
            x3 = dinh(Tgiac(i).d3).X
            y3 = dinh(Tgiac(i).d3).Y
            z3 = dinh(Tgiac(i).d3).Z
            ' (a, A2, b) is the edge from vertex 1 to vertex 2, and (c, m, n) is the edge from
            ' vertex 1 to vertex 3.
            a = x2 - x1
            A2 = y2 - y1
            b = z2 - z1
            c = x3 - x1
            m = y3 - y1
            n = z3 - z1
            ' The three components are stored in a rotated order compared with the usual
            ' cross-product layout, which does not change the length computed next. mdTransfer is
            ' only scratch space here and is overwritten a few lines later.
            mdTransfer.X = a * m - c * A2
            mdTransfer.Y = A2 * n - m * b
            mdTransfer.Z = b * c - n * a
            H = mdTransfer.X * mdTransfer.X + mdTransfer.Y * mdTransfer.Y + mdTransfer.Z * mdTransfer.Z
            H = 0.5 * Math.Sqrt(H)
            ' Area starts at zero because VB initialises local Doubles to 0, and it sums H over
            ' all triangles.
            Area = Area + H
            ' mdTransfer is reused to hold the sum of the three vertices; dividing by 3 in the
            ' AddText2 call gives the centroid. For example, (0,0,0), (2,0,0) and (0,3,0) sum to
            ' (2,3,0), which gives a centroid of (0.667, 1, 0).
            mdTransfer.X = (dinh(Tgiac(i).d1).X + dinh(Tgiac(i).d2).X + dinh(Tgiac(i).d3).X)
            mdTransfer.Y = (dinh(Tgiac(i).d1).Y + dinh(Tgiac(i).d2).Y + dinh(Tgiac(i).d3).Y)
            mdTransfer.Z = (dinh(Tgiac(i).d1).Z + dinh(Tgiac(i).d2).Z + dinh(Tgiac(i).d3).Z)
            ' The label shows H with three decimals, so 3 becomes "3.000". Y is passed as the
            ' first coordinate and X as the second, the same order the model-saving routine uses
            ' for vertices. The returned entity ID is then used to set the label colour to 10.
            txt = Draw.AddText2(Format(H, "0.000"), mdTransfer.Y / 3, mdTransfer.X / 3, mdTransfer.Z / 3, 4, 1, 0.75, 0, 0)
            Draw.EntityPutColor(txt, 10)
        Next i
        ' The "S=" total label is placed relative to the centroid that mdTransfer holds after the
        ' loop, which is the last triangle's, shifted 150 drawing units in the first coordinate. A
        ' single Update then repaints once for all the added texts.
        Draw.AddText2("S=" & Format(Area, "0.000"), mdTransfer.Y / 3 - 150, mdTransfer.X / 3, mdTransfer.Z / 3, 0, 10, 0.75, 0, 0)
        Draw.Update()
    End Sub
    Private Sub mnuMotepanh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMotepanh.Click
        Call Draw.Execute(902)
    End Sub
    Private Sub mnuViewTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewTop.Click
        Call Draw.Execute(131)
    End Sub
    Private Sub mnuViewBottom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewBottom.Click
        Call Draw.Execute(132)
    End Sub
    Private Sub mnuViewLeft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewLeft.Click
        Call Draw.Execute(133)
    End Sub
    Private Sub mnuViewRight_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewRight.Click
        Call Draw.Execute(134)
    End Sub
    Private Sub mnuViewFront_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewFront.Click
        Call Draw.Execute(135)
    End Sub
    Private Sub mnuViewBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewBack.Click
        Call Draw.Execute(136)
    End Sub
    Private Sub mnuViewSW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewSW.Click
        Call Draw.Execute(137)
    End Sub
    Private Sub mnuViewSE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewSE.Click
        Call Draw.Execute(138)
    End Sub
    Private Sub mnuViewNE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewNE.Click
        Call Draw.Execute(139)
    End Sub
    Private Sub mnuViewNW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewNW.Click
        Call Draw.Execute(130)
    End Sub
    Private Sub mnuViewOption_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuViewOption.Click
        Call Draw.Execute(141)
    End Sub
    Private Sub mnuArea_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuArea.Click
        Call Draw.Execute(953)
    End Sub
    Private Sub mnuDistance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDistance.Click
        Call Draw.Execute(952)
    End Sub
    Private Sub mnuLinear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLinear.Click
        Call Draw.Execute(290)
    End Sub
    Private Sub mnuAligned_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAligned.Click
        Call Draw.Execute(291)
    End Sub
    Private Sub mnuOrdinate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuOrdinate.Click
        Call Draw.Execute(292)
    End Sub
    Private Sub mnuRadius_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRadius.Click
        Call Draw.Execute(293)
    End Sub
    Private Sub mnuDiameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDiameter.Click
        Call Draw.Execute(294)
    End Sub
    Private Sub mnuAngular_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAngular.Click
        Call Draw.Execute(295)
    End Sub
    Private Sub mnuLeader_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLeader.Click
        Call Draw.Execute(247)
    End Sub
    Private Sub mnuDimension_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDimension.Click
        Call Draw.Execute(807)
    End Sub
    Private Sub mnuTapdiem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTapdiem.Click
        ' The point-set window opens non-modally through its default instance, while the contour
        ' dialog below uses ShowDialog.
        frmTapdiem.Show()
    End Sub
    Public Sub mnuTaoLuoiTamGiac_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles mnuTaoLuoiTamGiac.Click
        frmTIN.Show()
    End Sub
    Private Sub mnuVeDuongDongMuc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVeDuongDongMuc.Click
        ' ShowDialog blocks until the contour dialog closes. DAVEDM is then set to True however
        ' the dialog was closed, and the edge edits below use it to decide whether to ask about
        ' redrawing contours.
        frmVeDmuc.ShowDialog()
        DAVEDM = True
    End Sub
    ''' <summary>
    ''' Terrain toolbar buttons route to the point-set, TIN, edge, point and contour menu handlers,
    ''' so each edit has one implementation.
    ''' </summary>
    Private Sub tbTopPoints_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopPoints.Click
        Call mnuTapdiem_Click(sender, e)
    End Sub
    Private Sub tbTopTIN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopTIN.Click
        Call mnuTaoLuoiTamGiac_Click(sender, e)
    End Sub
    Private Sub tbTopAddline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopAddline.Click
        Call mnuThemcanh_Click(sender, e)
    End Sub
    Private Sub tbTopDelline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopDelline.Click
        Call mnuXoacanh_Click(sender, e)
    End Sub
    Private Sub tbTopFlipface_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopFlipface.Click
        Call mnuLatcanh_Click(sender, e)
    End Sub
    Private Sub tbTopAddPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopAddPoint.Click
        Call mnuThemdiem_Click(sender, e)
    End Sub
    Private Sub tbTopDelPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopDelPoint.Click
        Call mnuXoadiem_Click(sender, e)
    End Sub
    Private Sub tbTopEditPoint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopEditPoint.Click
        Call mnuSuadiem_Click(sender, e)
    End Sub
    Private Sub tbTopContou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopContou.Click
        Call mnuVeDuongDongMuc_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Starts the add-edge edit. LENH is set to 1 and VELAI is set from the contour question before
    ''' the line command 205 starts. Snapping is configured and switched on only after that command
    ''' has been started.
    ''' </summary>
    Private Sub mnuThemcanh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuThemcanh.Click
        LENH = 1
        ' VELAI ends up True only when contours have already been drawn (DAVEDM) and the user
        ' answers Yes. In every other case it is reset to False, so a True left by an earlier edit
        ' cannot carry over.
        If DAVEDM = True Then
            If MsgBox("Có vẽ lại đường đồng mức khi thêm cạnh không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Xóa cạnh hỏi") = MsgBoxResult.Yes Then
                VELAI = True
            Else
                VELAI = False
            End If
        Else
            VELAI = False
        End If

        Call Draw.Execute(205)
        Call Draw.SnapPutMode(2)
        Call Draw.SnapPutOn(1)
    End Sub
    ''' <summary>
    ''' Delete-edge sets LENH to 2 and asks the same contour question, then hands selection to the
    ''' user through Draw.CmdUserSelect instead of starting a drawing command.
    ''' </summary>
    Private Sub mnuXoacanh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuXoacanh.Click
        LENH = 2
        If DAVEDM = True Then
            If MsgBox("Có vẽ lại đường đồng mức khi xóa cạnh không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Xóa cạnh hỏi") = MsgBoxResult.Yes Then
                VELAI = True
            Else
                VELAI = False
            End If
        Else
            VELAI = False
        End If

        Call Draw.CmdUserSelect()
    End Sub
    ''' <summary>
    ''' Flip-edge uses LENH 3 and starts selection code 501, the same code that mnuSelPoint sends.
    ''' </summary>
    Private Sub mnuLatcanh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLatcanh.Click
        LENH = 3
        If DAVEDM = True Then
            If MsgBox("Có vẽ lại đường đồng mức khi lật cạnh không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Lật cạnh hỏi") = MsgBoxResult.Yes Then
                VELAI = True
            Else
                VELAI = False
            End If
        Else
            VELAI = False
        End If
        Call Draw.Execute(501)
    End Sub
    ''' <summary>
    ''' Add-point sets LENH to 51 and starts point command 201 without asking about contours, so
    ''' VELAI keeps whatever value the last edge edit left.
    ''' </summary>
    Private Sub mnuThemdiem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuThemdiem.Click
        LENH = 51
        Call Draw.Execute(201)
    End Sub
    Private Sub mnuXoadiem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuXoadiem.Click
        ' Deleting a point removes the triangles at the picked point, as deleting an edge does.
        mnuXoacanh_Click(sender, e)
        ' The delete-edge call above sets LENH to 2, asks about redrawing and starts user
        ' selection. Assigning 5 afterwards overwrites that value, so this line must stay after
        ' the call for the delete-point mode to hold once the call returns.
        LENH = 5
    End Sub
    Private Sub mnuSuadiem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSuadiem.Click
        ' Edit-point sets LENH to 6 and tells the user to pick a text entity such as a point name,
        ' elevation or code. MsgBox is modal, so selection starts only after the message is
        ' dismissed.
        LENH = 6
        MsgBox("Chọn đối tượng kiểu chữ như: Tên điểm, Độ cao hoặc Mã điểm", MsgBoxStyle.Information, "Sửa điểm thông báo")
        Call Draw.CmdUserSelect()
    End Sub
    ''' <summary>
    ''' Mirrors the control's load and save progress. Mode 0 means reading and any other mode means
    ''' saving. Step 0 shows the bar, step 1 updates the text and the bar with e.percent, and any
    ''' other step blanks the text and hides the bar.
    ''' </summary>
    Private Sub Draw_LoadSave(ByVal sender As Object, ByVal e As AxVECAD_OCXLib._DVecadEvents_LoadSaveEvent) Handles Draw.LoadSave
        If e.mode = 0 Then
            If e.step = 0 Then
                ToolStripStatus.Text = "Đang đọc: " & "0%"
                ProgressBar1.Visible = True
            ElseIf e.step = 1 Then
                ' Str adds a leading space before a non-negative number, so 45 percent reads "Đang
                ' đọc:  45%" with two spaces.
                ToolStripStatus.Text = "Đang đọc: " & Str(e.percent) & "%"
                ' In WinForms, assigning a value outside the bar's Minimum–Maximum range throws,
                ' so the bar's range must cover every percent the control reports.
                ProgressBar1.Value = e.percent
            Else
                ToolStripStatus.Text = " "
                ProgressBar1.Visible = False
            End If
        Else
            If e.step = 0 Then
                ToolStripStatus.Text = "Đang lưu: " & "0%"
                ProgressBar1.Visible = True
            ElseIf e.step = 1 Then
                ToolStripStatus.Text = "Đang lưu: " & Str(e.percent) & "%"
                ProgressBar1.Value = e.percent
            Else
                ToolStripStatus.Text = " "
                ProgressBar1.Visible = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Regeneration progress follows the same three-step scheme as loading and saving and uses the
    ''' same status label and progress bar.
    ''' </summary>
    Private Sub Draw_RegenEvent(ByVal sender As Object, ByVal e As AxVECAD_OCXLib._DVecadEvents_RegenEvent) Handles Draw.RegenEvent
        If e.step = 0 Then
            ToolStripStatus.Text = "Regen: " & "0%"
            ProgressBar1.Visible = True
        ElseIf e.step = 1 Then
            ToolStripStatus.Text = "Regen: " & Str(e.percent) & "%"
            ProgressBar1.Value = e.percent
        Else
            ToolStripStatus.Text = " "
            ProgressBar1.Visible = False
        End If
    End Sub
    Private Sub mnuChenkhungBD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuChenkhungBD.Click
        frmKhungBD.Show()
    End Sub
    Private Sub tbTopOpenR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbTopOpenR.Click
        Call mnuOldfile_Click(sender, e)
    End Sub
    Private Sub _tbLayer_Order_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _tbLayer_Order.Click
        Call mnuLayer_Order_Click(sender, e)
    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu.Click

    End Sub
    ''' <summary>
    ''' Selection menu items send codes from 501 to 510. mnuSelPoint's 501 is also used by the
    ''' flip-edge edit.
    ''' </summary>
    Private Sub mnuSelID_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelID.Click
        Call Draw.Execute(507)
    End Sub
    Private Sub mnuSelUserdata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelUserdata.Click
        Call Draw.Execute(510)
    End Sub
    Private Sub mnuSelText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelText.Click
        Call Draw.Execute(509)
    End Sub
    Private Sub mnuSelPoint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelPoint.Click
        Call Draw.Execute(501)
    End Sub
    Private Sub mnuSelRec_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelRec.Click
        Call Draw.Execute(502)
    End Sub
    Private Sub mnuSelPolygon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelPolygon.Click
        Call Draw.Execute(503)
    End Sub
    Private Sub mnuSelPolyline_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelPolyline.Click
        Call Draw.Execute(504)
    End Sub
    Private Sub mnuSelDistance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelDistance.Click
        Call Draw.Execute(505)
    End Sub
    Private Sub mnuSelLayerCur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelLayerCur.Click
        Call Draw.Execute(508)
    End Sub
    ''' <summary>
    ''' Flattens the drawing to Z = 0. It walks every layer from GetFirstLayer, and every entity in
    ''' each layer, treating an ID of 0 as the end of each list. Each recognised entity type has its
    ''' own Z getter and setter, and a value is written only when it is non-zero. Under On Error
    ''' Resume Next, a failing call is skipped and execution continues at the next statement.
    ''' </summary>
    Private Sub mnuConvert2D_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuConvert2D.Click
        Dim lid, lid2, num As Integer
        On Error Resume Next
        lid = Draw.GetFirstLayer
        Do While lid <> 0
            lid2 = Draw.LayerGetFirstEntity(lid)
            Do While lid2 <> 0
                ' Type code 5 is handled through the text Z accessors, 1 through point Z, 6
                ' through block base Z, and 4 through arc centre Z. The dpType line and polyline
                ' types are handled through their vertex Z values.
                If Draw.EntityGetType(lid2) = 5 Then
                    If Draw.TextGetZ(lid2) <> 0 Then
                        Draw.TextPutZ(lid2, 0)
                    End If
                    ' Every branch, including the final Else, advances lid2 with
                    ' LayerGetNextEntity. A branch that did not advance it would keep revisiting
                    ' the same entity.
                    lid2 = Draw.LayerGetNextEntity(lid, lid2)
                Else
                    If Draw.EntityGetType(lid2) = 1 Then
                        If Draw.PointGetZ(lid2) <> 0 Then
                            Draw.PointPutZ(lid2, 0)
                        End If
                        lid2 = Draw.LayerGetNextEntity(lid, lid2)
                    Else
                        If Draw.EntityGetType(lid2) = 6 Then
                            If Draw.BlockGetBaseZ(lid2) <> 0 Then
                                Draw.BlockPutBaseZ(lid2, 0)
                            End If
                            lid2 = Draw.LayerGetNextEntity(lid, lid2)
                        Else
                            If Draw.EntityGetType(lid2) = 4 Then
                                If Draw.ArcGetCenterZ(lid2) <> 0 Then
                                    Draw.ArcPutCenterZ(lid2, 0)
                                End If
                                lid2 = Draw.LayerGetNextEntity(lid, lid2)
                            Else
                                If Draw.EntityGetType(lid2) = dpType.plLine Then
                                    If Draw.LineGetZ1(lid2) <> 0 Then
                                        Draw.LinePutZ1(lid2, 0)
                                    End If
                                    If Draw.LineGetZ2(lid2) <> 0 Then
                                        Draw.LinePutZ2(lid2, 0)
                                    End If
                                    lid2 = Draw.LayerGetNextEntity(lid, lid2)
                                Else
                                    If Draw.EntityGetType(lid2) = dpType.plPolyLine Then
                                        ' Each polyline vertex index from 0 up to the value
                                        ' returned by PlineGetNumVers is checked, and its Z is
                                        ' cleared when non-zero.
                                        num = Draw.PlineGetNumVers(lid2)
                                        For i = 0 To num
                                            If Draw.PlineGetZ(lid2, i) <> 0 Then
                                                Draw.PlinePutZ(lid2, i, 0)
                                            End If
                                        Next
                                        lid2 = Draw.LayerGetNextEntity(lid, lid2)
                                    Else
                                        lid2 = Draw.LayerGetNextEntity(lid, lid2)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Loop
            ' The walk moves to the next layer only after the current layer's entity list is
            ' exhausted.
            lid = Draw.GetNextLayer(lid)
        Loop
    End Sub
    Private Sub mnuVematcat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuVematcat.Click
        ' A minimised section window is restored in place; otherwise Show makes the default
        ' instance visible.
        If frmMatcat.WindowState = FormWindowState.Minimized Then
            frmMatcat.WindowState = FormWindowState.Normal
        Else
            frmMatcat.Show()
        End If
    End Sub
    Private Sub mnuKLOvuong_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuKLOvuong.Click
        ' Uses the same restore-or-show pattern as the section window above.
        If frmKhoiluong.WindowState = FormWindowState.Minimized Then
            frmKhoiluong.WindowState = FormWindowState.Normal
        Else
            frmKhoiluong.Show()
        End If
    End Sub
    ''' <summary>
    ''' Saves the current triangulation as a named model. Each triangle becomes a three-vertex
    ''' polyline on layer "TIN." plus the name. The polylines are grouped into a block of the same
    ''' name, and one insert of that block is placed on the same layer.
    ''' </summary>
    Private Sub mnuLuuMoHinh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLuuMoHinhDraw.Click
        Dim fname As String = InputBox("Tên mô hình đánh liền và không có dấu", "Nhập tên mô hình")
        Dim l_id_layer As Integer
        ' InputBox returns an empty string on Cancel, so both Cancel and an all-blank name exit
        ' without touching the drawing.
        If Trim(fname) = "" Then Exit Sub

        ' For the name Mo1, both the layer and the block are called "TIN.Mo1". The layer is added
        ' first so its ID can be looked up and given to every polyline and to the insert.
        Draw.AddLayer("TIN." & fname, 7, 1, 1)
        l_id_layer = mdCadApi3.GetIdLayer("TIN." & fname)

        Dim blockid, id, m, l_id As Integer

        blockid = Draw.GetBlockByName("TIN." & fname)

        ' A block with the same name is deleted before the new one is added, so saving again under
        ' a name replaces that model instead of adding a second block with the same name.
        If blockid <> 0 Then Draw.DeleteBlock(blockid)

        blockid = Draw.AddBlock("TIN." & fname, 0, 0, 0)

        ' If AddBlock returns 0, nothing more happens, although the layer has already been
        ' created. If mdTopo.ntri is 0, the block stays empty but is still inserted.
        If blockid <> 0 Then
            For i = 1 To mdTopo.ntri

                ' The vertex buffer is cleared for every triangle; without this, each new polyline
                ' would also carry the vertices of all earlier triangles.
                Draw.ClearVertices()

                ' For triangle i, the vertices are taken from d1, d2 and d3 and passed Y first,
                ' then X, then Z, the same order used for the area labels.
                Draw.AddVertex(mdTopo.dinh(mdTopo.Tgiac(i).d1).Y, mdTopo.dinh(mdTopo.Tgiac(i).d1).X, mdTopo.dinh(mdTopo.Tgiac(i).d1).Z)
                Draw.AddVertex(mdTopo.dinh(mdTopo.Tgiac(i).d2).Y, mdTopo.dinh(mdTopo.Tgiac(i).d2).X, mdTopo.dinh(mdTopo.Tgiac(i).d2).Z)
                Draw.AddVertex(mdTopo.dinh(mdTopo.Tgiac(i).d3).Y, mdTopo.dinh(mdTopo.Tgiac(i).d3).X, mdTopo.dinh(mdTopo.Tgiac(i).d3).Z)

                ' The polyline is built from the three buffered vertices, given the model's layer,
                ' and then added to the block.
                id = Draw.AddPolyline(201, -1)
                Draw.EntityPutLayerID(id, l_id_layer)
                Draw.BlockAddEntity(blockid, id)
            Next

            ' The insert is created from the ID returned by BlockGetID, not from the value
            ' returned by AddBlock.
            l_id = Draw.BlockGetID(blockid)

            m = Draw.AddInsBlock(l_id, 0, 0, 0, 1, 0)

            Draw.EntityPutLayerID(m, l_id_layer)

            ' Update and Refresh run only when the block was created, and they repaint once after
            ' all triangles and the insert are in place.
            Draw.Update()
            Draw.Refresh()

        End If
    End Sub
End Class
