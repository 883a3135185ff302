' Draws a scaled ground profile and its data table into the drawing control frmDrawing.Draw. Stake
' rows come from the BangTD grid, and the scales, text height, number format and reference level
' come from the form's text boxes. VeTracDoc first sizes the table bands from extremes held in
' shared fields. It then rebuilds a layer named after the selected route and draws the frame, both
' elevation axes and the header labels. Finally it walks every stake to add the ground polyline,
' the band values and a straight/curve band, whose vertices are collected in the shared Pl array
' before one last polyline is built.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.Compatibility
Imports AxVECADLib
Partial Friend Class frmMatcat
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' X0, Y0 is where the left elevation axis meets the top line of the table: the profile rises
    ''' above Y0 and the bands stack below it. BangTD needs at least one row, and nCoc must match
    ''' its row count, because rows 0 and nCoc - 1 are read without a check.
    ''' </summary>
    Public Sub VeTracDoc(ByVal X0 As Double, ByVal Y0 As Double)

        Const Pi As Double = 3.14159265358979
        Dim Angle As Double, z As Integer
        Dim CDat As Double, CNgang As Double
        Dim hText As Double
        Dim MAU As String = Me.txtDCX_TD.Text
        ' Tyle scales the text height into drawing units, while distances are drawn in raw units.
        ' Example: a horizontal scale of 1000 gives Tyle = 1, so a 2.5 text height stays 2.5; a
        ' scale of 500 gives 1.25.
        Dim Tyle As Double = Val(Me.txtTD_tlngang.Text) / 1000
        ' tyleg is the vertical scale over the horizontal one, and an elevation difference d is
        ' drawn as d / tyleg. Example: 1/100 vertical and 1/1000 horizontal give tyleg = 0.1, so 1
        ' m of height becomes 10 units. Both fields must be non-zero, or every vertical coordinate
        ' becomes infinite or NaN.
        Dim tyleg As Double = Val(Me.txtTD_tldung.Text) / Val(Me.txtTD_tlngang.Text)
        hText = Val(Me.txtHTextTD.Text) * Tyle
        Dim mucss As Double
        ' mucss is the elevation mapped onto Y0; every ground point and axis label is measured
        ' from it.
        mucss = Val(txtMucSS.Text)
        ' The band sizes below read CaodoTDmax, CaodoTDmin, KcachleTDmax, CongdonTDmax and
        ' LenCocMax, so those shared values must be current for the grid once this call returns.
        MaxMinTD()
        Dim x00 As Double
        ' x00 is the left edge of the header column, 16 text heights left of the axis, so the band
        ' titles fit.
        x00 = X0 - 16 * hText
        'veo  frame
        Dim intLen1 As Int16
        Dim y1, y2, y3, y4, y5 As Double
        ' Each band height is the character count of the widest formatted value times hText,
        ' because these values are written turned a quarter turn. intLen1 is Int16, so the product
        ' is rounded to a whole unit. Example: hText 2 and "123.45" give 12; hText 0.3 and 6
        ' characters give 1.8, stored as 2.
        intLen1 = Len(Format(CaodoTDmax, MAU))
        If intLen1 < Len(Format(CaodoTDmin, MAU)) Then intLen1 = Len(Format(CaodoTDmin, MAU))
        intLen1 = hText * intLen1
        y1 = Y0 - intLen1

        Dim Len0 As Int16
        Dim Len1, Len2 As Int16
        Len0 = Len(Format(KcachleTDmin, MAU))
        Len0 = hText * Len0
        Len1 = Len(Format(KcachleTDmax, MAU))
        ' Len1 holds a raw character count and is multiplied here, unlike Len2, which is scaled
        ' and rounded before use.
        y2 = y1 - Len1 * hText
        Len2 = Len(Format(CongdonTDmax, MAU))
        Len2 = hText * Len2
        ' The stake-name band is LenCocMax characters tall, and the straight/curve band below it
        ' is a fixed 10 text heights.
        y3 = y2 - Len2
        y4 = y3 - hText * LenCocMax
        y5 = y4 - hText * 10
        ' hf is not local; it ends holding the id of the VnArial text style, which is made current
        ' so all text below uses it.
        hf = 0
        'kt phong chu
        Dim t1 As Int32
        ' Walks the style list until the returned id is 0, stopping at the first style with that
        ' name.
        t1 = frmDrawing.Draw.GetFirstTStyle()
        Do While t1
            If frmDrawing.Draw.TStyleGetName(t1) = "VnArial" Then
                hf = t1
                Exit Do
            End If
            t1 = frmDrawing.Draw.GetNextTStyle(t1)
        Loop
        ' The style is added only when the search found nothing, so repeated calls do not
        ' duplicate it.
        If hf = 0 Then hf = frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf")
        frmDrawing.Draw.SetCurTStyle(hf)

        ' Deleting and re-adding the layer named after the route plus "_TD" gives each call a
        ' fresh layer; every entity below is moved onto it through LyrTDo.
        DeleteLayer(cboTuyen.Text & "_TD")
        frmDrawing.Draw.AddLayer(cboTuyen.Text & "_TD", 7, 1, 1)
        Dim LyrTDo As Int32
        LyrTDo = GetIdLayer(cboTuyen.Text & "_TD")
        If ChkInsertPaper.Checked Then
            Select Case cboPaperSize.Text
                Case "A0"
                    CDat = 84.1
                    CNgang = 118.9
                Case "A1"
                    CDat = 84.1
                    CNgang = 118.9
            End Select
        End If
        ' Six lines from x00 to the last running distance split the table into bands: Y0–y1
        ' elevations, y1–y2 segment lengths, y2–y3 running distances, y3–y4 stake names and y4–y5
        ' the straight/curve band. The seventh line closes the left side.
        t1 = frmDrawing.Draw.AddLine(x00, Y0, 0, X0 + CongdonTDmax, Y0, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(x00, y1, 0, X0 + CongdonTDmax, y1, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(x00, y2, 0, X0 + CongdonTDmax, y2, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(x00, y3, 0, X0 + CongdonTDmax, y3, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(x00, y4, 0, X0 + CongdonTDmax, y4, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(x00, y5, 0, X0 + CongdonTDmax, y5, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(x00, Y0, 0, x00, y5, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        'Ve truc dung
        ii = Fix(CaodoTDmax) - mucss
        ii = (ii \ 2) * 2 + 2
        t1 = frmDrawing.Draw.AddLine(X0, y5, 0, X0, Y0 + ii / tyleg, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(X0 - 0.2 / tyleg, Y0, 0, X0 - 0.2 / tyleg, Y0 + ii / tyleg, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        jj = 0
        ' Labels are placed every 2 m from mucss while below CaodoTDmax + 2. With the numbers
        ' above, jj takes 0, 2 … 8 for labels 10 to 18 and leaves at jj = 10, which sets the
        ' height of the stake-name box above the axis.
        Do While jj + mucss < CaodoTDmax + 2
            ' Only steps where jj is a multiple of 4 fill the bar, so filled and empty 2 m blocks
            ' alternate.
            If jj Mod 4 = 0 Then ' ve ky hieu cao do bang vng
                frmDrawing.Draw.ClearVertices()
                frmDrawing.Draw.AddVertex2(X0 - 0.2 / tyleg, Y0 + jj / tyleg, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(X0 - 0.2 / tyleg, Y0 + (jj + 2) / tyleg, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(X0, Y0 + (jj + 2) / tyleg, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(X0, Y0 + jj / tyleg, 0, 0, 1, 1)
                t1 = frmDrawing.Draw.AddPolygon(7, -1)
                frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
            End If
            t1 = frmDrawing.Draw.AddText2(CStr(jj + mucss), X0 - 0.4 / tyleg, Y0 + jj / tyleg, 0, 2, hText, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
            jj = jj + 2
        Loop
        ' The first stake's name sits in a box above the left axis; the box is the name length
        ' times hText wide and two text heights tall.
        t1 = frmDrawing.Draw.AddText2(BangTD.Rows(0).Cells(0).Value.ToString, X0, Y0 + hText + jj / tyleg, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddRect(X0, Y0 + hText + jj / tyleg, 0, Len(BangTD.Rows(0).Cells(0).Value) * hText, 2 * hText, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        ' The right axis at the last running distance mirrors the left one, with labels half a
        ' text height to its right and the last stake's name above it.
        t1 = frmDrawing.Draw.AddLine(X0 + CongdonTDmax, y5, 0, X0 + CongdonTDmax, Y0 + ii / tyleg, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddLine(X0 - 0.2 / tyleg + CongdonTDmax, Y0, 0, X0 - 0.2 / tyleg + CongdonTDmax, Y0 + ii / tyleg, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        ' jj restarts so the right scale gets the same steps and ends at the same height as the
        ' left one.
        jj = 0
        Do While jj + mucss < CaodoTDmax + 2
            If jj Mod 4 = 0 Then ' ve ky hieu cao do bang vng
                frmDrawing.Draw.ClearVertices()
                frmDrawing.Draw.AddVertex2(X0 + CongdonTDmax - 0.2 / tyleg, Y0 + jj / tyleg, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(X0 + CongdonTDmax - 0.2 / tyleg, Y0 + (jj + 2) / tyleg, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(X0 + CongdonTDmax, Y0 + (jj + 2) / tyleg, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(X0 + CongdonTDmax, Y0 + jj / tyleg, 0, 0, 1, 1)
                t1 = frmDrawing.Draw.AddPolygon(7, -1)
                frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
            End If
            t1 = frmDrawing.Draw.AddText2(CStr(jj + mucss), X0 + CongdonTDmax + hText / 2, Y0 + jj / tyleg, 0, 0, hText, 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
            jj = jj + 2
        Loop
        t1 = frmDrawing.Draw.AddText2(BangTD.Rows(nCoc - 1).Cells(0).Value.ToString, X0 + CongdonTDmax, Y0 + hText + jj / tyleg, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        t1 = frmDrawing.Draw.AddRect(X0 + CongdonTDmax, Y0 + hText + jj / tyleg, 0, Len(BangTD.Rows(nCoc - 1).Cells(0).Value) * hText, 2 * hText, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)

        ' ve ky hieu ban mat cat
        frmDrawing.Draw.ClearVertices()
        ' A right-angled triangle left of the axis carries the vertical scale along its upright
        ' side, rotated Pi/2, and the horizontal scale under its base, both in color 130.
        frmDrawing.Draw.AddVertex2(x00 + 6 * hText, Y0 + 3 * hText, 0, 0, 1, 1)
        frmDrawing.Draw.AddVertex2(x00 + 12 * hText, Y0 + 3 * hText, 0, 0, 1, 1)
        frmDrawing.Draw.AddVertex2(x00 + 6 * hText, Y0 + 12 * hText, 0, 0, 1, 1)
        t1 = frmDrawing.Draw.AddPolyline(0, -1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 130)
        t1 = frmDrawing.Draw.AddText2("1/" & Me.txtTD_tldung.Text, x00 + 5 * hText, Y0 + 7 * hText, 0, 4, hText, 1, Pi / 2, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 130)
        t1 = frmDrawing.Draw.AddText2("1/" & Me.txtTD_tlngang.Text, x00 + 9 * hText, Y0 + 2 * hText, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 130)

        ' Band titles are centred in the header column at the mid-height of each band, in color 4.
        t1 = frmDrawing.Draw.AddText2("Cao ®é tù nhiªn (m)", (X0 + x00) / 2, (Y0 + y1) / 2, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 4)
        t1 = frmDrawing.Draw.AddText2("Cù ly lÎ (m)", (X0 + x00) / 2, (y1 + y2) / 2, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 4)
        t1 = frmDrawing.Draw.AddText2("Cù ly céng dån (m)", (X0 + x00) / 2, (y2 + y3) / 2, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 4)
        t1 = frmDrawing.Draw.AddText2("Tªn cäc (Stake name)", (X0 + x00) / 2, (y3 + y4) / 2, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 4)
        t1 = frmDrawing.Draw.AddText2("§o¹n th¼ng, ®o¹n cong", (X0 + x00) / 2, (y4 + y5) / 2, 0, 4, hText, 1, 0, 1)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 4)
        've cac doan trac dien hinh
        Congdon = 0
        z = 0
        ReDim Pl(0)
        ' Column 1 is read two ways. When this option is checked it already holds each stake's
        ' running distance, and segment lengths are differences between neighbours; otherwise it
        ' holds the length from the previous stake and is summed into Congdon. Column 0 is the
        ' name, 2 the elevation, 3 the angle text and 4 an extra value.
        If OptTD_KCdon.Checked Then ' neu ke cu ly don
            frmDrawing.Draw.ClearVertices()
            For i = 1 To nCoc
                ' Each stake adds a ground vertex (elevation - mucss) / tyleg above Y0; the
                ' profile polyline is created after the loop.
                frmDrawing.Draw.AddVertex2(X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), Y0 + (Val(BangTD.Rows(i - 1).Cells(2).Value) - mucss) / tyleg, 0, 0, 1, 1)

                'tao chuoi angle tu file cadas thanh doi so rad trong bien angle
                dong = Me.BangTD.Rows(i - 1).Cells(3).Value.ToString
                ' The parts TachXau leaves in MangXau are read as degrees, degrees-minutes or
                ' degrees-minutes-seconds, depending on their count. Example: two parts "175" and
                ' "30" give 175.5 degrees.
                TachXau((dong))
                If UBound(MangXau) = 0 Then Angle = Val(MangXau(0))
                If UBound(MangXau) = 1 Then Angle = Val(MangXau(0)) + Val(MangXau(1)) / 60
                If UBound(MangXau) = 2 Then Angle = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                Angle = Angle * Pi / 180
                ' One full turn is subtracted only once, so inputs up to 720 degrees end in
                ' 0..2Pi.
                If Angle > Pi * 2 Then Angle = Angle - 2 * Pi
                ' An angle equal to Pi within 1e-7 rad counts as straight and puts a single vertex
                ' on the band's mid-line.
                If Math.Abs(Angle - Pi) < 0.0000001 Then
                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 + Val(BangTD.Rows(i - 1).Cells(1).Value)
                    Pl(z).y = (y4 + y5) / 2
                Else
                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 - 2 * hText + Val(BangTD.Rows(i - 1).Cells(1).Value)
                    Pl(z).y = (y4 + y5) / 2
                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 + Val(BangTD.Rows(i - 1).Cells(1).Value)
                    If Angle < Pi Then
                        Pl(z).y = (y4 + y5) / 2 - 2 * hText
                        t1 = frmDrawing.Draw.AddText2(dong, Pl(z).x, Pl(z).y, 0, 7, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        ' When column 4 is above zero, its value is written on the mid-line. The
                        ' first and middle vertices of the bump then get r = hText / 4, later
                        ' passed as the fourth AddVertex2 argument, with the sign following the
                        ' side of the bump.
                        If Val(BangTD.Rows(i - 1).Cells(4).Value) > 0 Then
                            Pl(z - 1).r = hText / 4
                            Pl(z).r = hText / 4
                            t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(4).Value.ToString, Pl(z).x, (y4 + y5) / 2, 0, 7, hText, 1, 0, 1)
                            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        End If
                    ElseIf Angle > Pi Then
                        Pl(z).y = (y4 + y5) / 2 + 2 * hText
                        t1 = frmDrawing.Draw.AddText2(dong, Pl(z).x, Pl(z).y, 0, 1, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        If Val(BangTD.Rows(i - 1).Cells(4).Value) > 0 Then
                            Pl(z - 1).r = -hText / 4
                            Pl(z).r = -hText / 4
                            t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(4).Value.ToString, Pl(z).x, (y4 + y5) / 2, 0, 1, hText, 1, 0, 1)
                            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        End If
                    End If
                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 + 2 * hText + Val(BangTD.Rows(i - 1).Cells(1).Value)
                    Pl(z).y = (y4 + y5) / 2
                End If

                ' From the second stake on, a color-252 line of lineweight 10 drops from the
                ' ground point to Y0, and another marks the stake in the segment-length band.
                If i > 1 Then
                    t1 = frmDrawing.Draw.AddLine(X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), Y0 + (Val(BangTD.Rows(i - 1).Cells(2).Value) - mucss) / tyleg, 0, X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), Y0, 0)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 252)
                    frmDrawing.Draw.EntityPutLineweight(t1, 10)
                End If

                If i > 1 Then
                    t1 = frmDrawing.Draw.AddLine(X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), y1, 0, X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), y2, 0)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 252)
                    frmDrawing.Draw.EntityPutLineweight(t1, 10)
                End If
                ' Elevation labels are turned a quarter turn. The first is moved hText right and
                ' the last hText left so they stay off the axes; middle ones are centred on the
                ' stake.
                If i = 1 Then
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(2).Value), MAU), X0 + hText + Val(BangTD.Rows(i - 1).Cells(1).Value), (Y0 + y1) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 10)
                ElseIf i = nCoc Then
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(2).Value), MAU), X0 - hText + Val(BangTD.Rows(i - 1).Cells(1).Value), (Y0 + y1) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 10)
                Else
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(2).Value), MAU), X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), (Y0 + y1) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 10)
                End If
                If i > 1 Then
                    ' Kcachle, not local, holds the formatted gap to the previous stake and is
                    ' reused by the stake-name test below; with Option Strict Off it is compared
                    ' and divided as a number.
                    Kcachle = VB6.Format(Val(BangTD.Rows(i - 1).Cells(1).Value) - Val(BangTD.Rows(i - 2).Cells(1).Value), MAU)
                    ' The text stays horizontal when its estimated width (characters × hText /
                    ' 1.5) is less than the gap, and is rotated otherwise; it is centred on the
                    ' gap. Example: hText 2 and "25.00" give 6.67 < 25, so horizontal; "3.00"
                    ' gives 5.33 ≥ 3, so rotated.
                    If Len(Kcachle) * hText / 1.5 < Kcachle Then
                        t1 = frmDrawing.Draw.AddText2(Format(Kcachle, MAU), X0 + Val(BangTD.Rows(i - 1).Cells(1).Value) - Kcachle / 2, (y1 + y2) / 2, 0, 4, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    Else
                        t1 = frmDrawing.Draw.AddText2(Format(Kcachle, MAU), X0 + Val(BangTD.Rows(i - 1).Cells(1).Value) - Kcachle / 2, (y1 + y2) / 2, 0, 4, hText, 1, Pi / 2, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    End If
                End If
                ' Running distances follow the same end shifts as the elevations, using alignment
                ' 1 at the two ends and 4 in between.
                If i = 1 Then
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(1).Value), MAU), X0 + hText + Val(BangTD.Rows(i - 1).Cells(1).Value), (y2 + y3) / 2, 0, 1, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                ElseIf i = nCoc Then
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(1).Value), MAU), X0 - hText + Val(BangTD.Rows(i - 1).Cells(1).Value), (y2 + y3) / 2, 0, 1, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                Else
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(1).Value), MAU), X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), (y2 + y3) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                End If
                If i = 1 Then   ' ghi ky hieu coc
                    t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 + hText + Val(BangTD.Rows(i - 1).Cells(1).Value), (y3 + y4) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                ElseIf i = nCoc Then
                    t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 - hText + Val(BangTD.Rows(i - 1).Cells(1).Value), (y3 + y4) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                Else
                    ' Middle stake names use the same width test, based on the gap before this
                    ' stake kept in Kcachle.
                    If Len(Kcachle) * hText / 1.5 < Kcachle Then
                        t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), (y3 + y4) / 2, 0, 4, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    Else
                        t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 + Val(BangTD.Rows(i - 1).Cells(1).Value), (y3 + y4) / 2, 0, 4, hText, 1, Pi / 2, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    End If
                End If
            Next i
            ' Creates the ground profile in color 10 from the vertices added during the loop.
            t1 = frmDrawing.Draw.AddPolyline(0, 0)
            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
            frmDrawing.Draw.EntityPutColor(t1, 10)
        Else ' neu ke ghep cu ly
            frmDrawing.Draw.ClearVertices()
            For i = 1 To nCoc
                ' Congdon sums column 1, so each stake lies at X0 plus the total of all lengths up
                ' to and including its row.
                Congdon = Congdon + Val(BangTD.Rows(i - 1).Cells(1).Value)
                frmDrawing.Draw.AddVertex2(X0 + Congdon, Y0 + (Val(BangTD.Rows(i - 1).Cells(2).Value) - mucss) / tyleg, 0, 0, 1, 1)

                'tao chuoi angle tu file cadas thanh doi so rad trong bien angle
                dong = Me.BangTD.Rows(i - 1).Cells(3).Value.ToString
                TachXau((dong))
                If UBound(MangXau) = 0 Then Angle = Val(MangXau(0))
                If UBound(MangXau) = 1 Then Angle = Val(MangXau(0)) + Val(MangXau(1)) / 60
                If UBound(MangXau) = 2 Then Angle = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
                Angle = Angle * Pi / 180
                If Angle > Pi * 2 Then Angle = Angle - 2 * Pi
                ' The angle rules match the other mode, with positions taken from Congdon instead
                ' of column 1.
                If Math.Abs(Angle - Pi) < 0.0000001 Then
                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 + Congdon
                    Pl(z).y = (y4 + y5) / 2
                Else
                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 - 2 * hText + Congdon
                    Pl(z).y = (y4 + y5) / 2
                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 + Congdon
                    If Angle < Pi Then
                        Pl(z).y = (y4 + y5) / 2 - 2 * hText
                        t1 = frmDrawing.Draw.AddText2(dong, Pl(z).x, Pl(z).y, 0, 7, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        If Val(BangTD.Rows(i - 1).Cells(4).Value) > 0 Then
                            Pl(z - 1).r = hText / 4
                            Pl(z).r = hText / 4
                            t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(4).Value.ToString, Pl(z).x, (y4 + y5) / 2, 0, 7, hText, 1, 0, 1)
                            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        End If
                    ElseIf Angle > Pi Then
                        Pl(z).y = (y4 + y5) / 2 + 2 * hText
                        t1 = frmDrawing.Draw.AddText2(dong, Pl(z).x, Pl(z).y, 0, 1, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        If Val(BangTD.Rows(i - 1).Cells(4).Value) > 0 Then
                            Pl(z - 1).r = -hText / 4
                            Pl(z).r = -hText / 4
                            t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(4).Value.ToString, Pl(z).x, (y4 + y5) / 2, 0, 1, hText, 1, 0, 1)
                            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                        End If
                    End If


                    ReDim Preserve Pl(UBound(Pl) + 1)
                    z = z + 1
                    Pl(z).x = X0 + 2 * hText + Congdon
                    Pl(z).y = (y4 + y5) / 2
                End If
                ' ve cot dung
                If i > 1 Then
                    t1 = frmDrawing.Draw.AddLine(X0 + Congdon, Y0 + (Val(BangTD.Rows(i - 1).Cells(2).Value) - mucss) / tyleg, 0, X0 + Congdon, Y0, 0)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 252)
                    frmDrawing.Draw.EntityPutLineweight(t1, 10)
                End If

                ' ve cot ngang
                If i > 1 Then
                    t1 = frmDrawing.Draw.AddLine(X0 + Congdon, y1, 0, X0 + Congdon, y2, 0)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 252)
                    frmDrawing.Draw.EntityPutLineweight(t1, 10)
                End If
                ' gia tri cao do
                If i = 1 Then
                    ' In this mode elevation labels use alignment 1, and the middle and last
                    ' stakes are offset by half a text height.
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(2).Value), MAU), X0 + hText + Congdon, (Y0 + y1) / 2, 0, 1, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 10)
                ElseIf i = nCoc Then
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(2).Value), MAU), X0 - hText / 2 + Congdon, (Y0 + y1) / 2, 0, 1, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 10)
                Else
                    t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(2).Value), MAU), X0 + hText / 2 + Congdon, (Y0 + y1) / 2, 0, 1, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    frmDrawing.Draw.EntityPutColor(t1, 10)
                End If

                ' ghi cu ly le
                If i > 1 Then
                    ' The width test compares the formatted column 1 value with that same segment
                    ' length, which here is the gap itself.
                    If Len(Format(Val(BangTD.Rows(i - 1).Cells(1).Value), MAU)) * hText / 1.5 < Val(BangTD.Rows(i - 1).Cells(1).Value) Then
                        t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(1).Value), MAU), X0 + Congdon - Val(BangTD.Rows(i - 1).Cells(1).Value) / 2, (y1 + y2) / 2, 0, 4, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    Else
                        t1 = frmDrawing.Draw.AddText2(Format(Val(BangTD.Rows(i - 1).Cells(1).Value), MAU), X0 + Congdon - Val(BangTD.Rows(i - 1).Cells(1).Value) / 2, (y1 + y2) / 2, 0, 4, hText, 1, Pi / 2, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    End If
                End If

                ' ghi cu ly cong don
                If i = 1 Then
                    t1 = frmDrawing.Draw.AddText2(Format(Congdon, MAU), X0 + hText + Congdon, (y2 + y3) / 2, 0, 1, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                ElseIf i = nCoc Then
                    t1 = frmDrawing.Draw.AddText2(Format(Congdon, MAU), X0 - hText + Congdon, (y2 + y3) / 2, 0, 1, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                Else
                    t1 = frmDrawing.Draw.AddText2(Format(Congdon, MAU), X0 + Congdon, (y2 + y3) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                End If
                ' ghi ky hieu coc
                If i = 1 Then
                    t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 + hText + Congdon, (y3 + y4) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                ElseIf i = nCoc Then
                    t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 - hText + Congdon, (y3 + y4) / 2, 0, 4, hText, 1, Pi / 2, 1)
                    frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                Else
                    If Len(Format(Val(BangTD.Rows(i - 1).Cells(1).Value), MAU)) * hText / 1.5 < Val(BangTD.Rows(i - 1).Cells(1).Value) Then
                        t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 + Congdon, (y3 + y4) / 2, 0, 4, hText, 1, 0, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    Else
                        t1 = frmDrawing.Draw.AddText2(BangTD.Rows(i - 1).Cells(0).Value.ToString, X0 + Congdon, (y3 + y4) / 2, 0, 4, hText, 1, Pi / 2, 1)
                        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
                    End If
                End If
            Next i
            t1 = frmDrawing.Draw.AddPolyline(0, 0)
            frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
            frmDrawing.Draw.EntityPutColor(t1, 10)
        End If

        ' Builds the straight/curve band from Pl(1) to Pl(z), passing each r as the fourth
        ' AddVertex2 argument.
        frmDrawing.Draw.ClearVertices()
        For i = 1 To z
            frmDrawing.Draw.AddVertex2(Pl(i).x, Pl(i).y, 0, Pl(i).r, 0, 0)
        Next i
        t1 = frmDrawing.Draw.AddPolyline(0, 0)
        frmDrawing.Draw.EntityPutLayerID(t1, LyrTDo)
        frmDrawing.Draw.EntityPutColor(t1, 10)

    End Sub
End Class
