' Draws the survey network into frmDrawing: every point in diem gets a symbol and a label on layer
' "MOC", every edge in canh becomes a line, and two frames enclose the whole. Symbol and text
' sizes scale with stb through tlstb. Point coordinates are swapped when drawn: Y2D becomes the
' drawing's horizontal axis and X2D its vertical axis. The bounding extent is gathered in the same
' pass over the points so the frames can be sized afterwards.
Partial Friend Class frmMakeGPS
    Inherits System.Windows.Forms.Form
    Private Sub XemDoHinh()
        ' Any failing drawing call is skipped and the routine carries on, so a partial drawing can
        ' result without any message.
        On Error Resume Next
        frmDrawing.Show()
        frmDrawing.Draw.FileNew()
        Dim tlstb, ds, nguyen, tileb, tilec As Double
        ' Symbol size unit taken from stb, e.g. stb = 1000 gives 1000 / 80 = 12.5, which
        ' Math.Round takes to 12 by rounding to even.
        tlstb = Math.Round(stb / 80, 0)
        Dim ident, idview, ids, idc, tstyle, ts As Integer
        Dim maxX, minX, maxY, minY As Double
        tstyle = 0
        idview = 0
        ' Walks the existing text styles looking for "VnArial" and only adds it when no match is
        ' found, so repeated runs do not create duplicates.
        ts = frmDrawing.Draw.GetFirstTStyle()
        While ts <> 0
            If frmDrawing.Draw.TStyleGetName(ts) = "VnArial" Then
                tstyle = ts
                Exit While
            End If
            ts = frmDrawing.Draw.GetNextTStyle(ts)
        End While
        If tstyle = 0 Then tstyle = frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf")
        frmDrawing.Draw.AddLayer("MOC", 7, 1, 1) ' Lop "MOC"
        idview = GetIdLayer("MOC")
        ' The extent starts from point 0, so at least one point must exist before the loop runs.
        maxX = diem(0).X2D : maxY = diem(0).Y2D : minX = diem(0).X2D : minY = diem(0).Y2D
        For i = 0 To ndiem - 1
            If maxX < diem(i).X2D Then maxX = diem(i).X2D
            If maxY < diem(i).Y2D Then maxY = diem(i).Y2D
            If minX > diem(i).X2D Then minX = diem(i).X2D
            If minY > diem(i).Y2D Then minY = diem(i).Y2D
            ' mp2D = 0 selects the filled triangle symbol; any other value selects a square with
            ' four ticks.
            If diem(i).mp2D = 0 Then
                frmDrawing.Draw.ClearVertices()
                ' Triangle with its apex 0.55 unit above the point and its base 0.257 unit below
                ' it, spanning ±0.46 unit sideways.
                frmDrawing.Draw.AddVertex2(diem(i).Y2D, diem(i).X2D + 0.55 * tlstb, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D - 0.46 * tlstb, diem(i).X2D - 0.257 * tlstb, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D + 0.46 * tlstb, diem(i).X2D - 0.257 * tlstb, 0, 0, 1, 1)
                idc = frmDrawing.Draw.AddPolyline(0, -1)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                frmDrawing.Draw.EntityPutFilled(idc, 1)
                frmDrawing.Draw.EntityPutColor(idc, 10)
                ' The underline length comes from the longer of the name and the elevation text,
                ' less one, e.g. "M12" and "15.200" give 6 - 1 = 5, so the line runs from Y+12 to
                ' Y+72 when tlstb = 12.
                nguyen = Len(diem(i).Ten)
                If nguyen < Len(Format(diem(i).h, "0.000")) Then nguyen = Len(Format(diem(i).h, "0.000"))
                nguyen = nguyen - 1
                idc = frmDrawing.Draw.AddLine(diem(i).Y2D + tlstb, diem(i).X2D, 0, diem(i).Y2D + tlstb + nguyen * tlstb, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                ' Name is placed above the underline and the elevation below it, both at the
                ' underline's midpoint, a quarter unit off the line.
                idc = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y2D + tlstb + nguyen * tlstb / 2, diem(i).X2D + tlstb / 4, diem(i).h, 1, tlstb, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                idc = frmDrawing.Draw.AddText2(Format(diem(i).h, "0.000"), diem(i).Y2D + tlstb + nguyen * tlstb / 2, diem(i).X2D - tlstb / 4, diem(i).h, 7, tlstb, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
            Else
                ' Square of half-width 0.4 unit; the four lines that follow extend from its edges
                ' out to 0.8 unit on each side.
                frmDrawing.Draw.ClearVertices()
                frmDrawing.Draw.AddVertex2(diem(i).Y2D + 0.4 * tlstb, diem(i).X2D - 0.4 * tlstb, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D - 0.4 * tlstb, diem(i).X2D - 0.4 * tlstb, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D - 0.4 * tlstb, diem(i).X2D + 0.4 * tlstb, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D + 0.4 * tlstb, diem(i).X2D + 0.4 * tlstb, 0, 0, 1, 1)
                idc = frmDrawing.Draw.AddPolyline(0, -1)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                idc = frmDrawing.Draw.AddLine(diem(i).Y2D + 0.4 * tlstb, diem(i).X2D, 0, diem(i).Y2D + 0.8 * tlstb, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                idc = frmDrawing.Draw.AddLine(diem(i).Y2D, diem(i).X2D + 0.4 * tlstb, 0, diem(i).Y2D, diem(i).X2D + 0.8 * tlstb, 0)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                idc = frmDrawing.Draw.AddLine(diem(i).Y2D - 0.4 * tlstb, diem(i).X2D, 0, diem(i).Y2D - 0.8 * tlstb, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                idc = frmDrawing.Draw.AddLine(diem(i).Y2D, diem(i).X2D - 0.4 * tlstb, 0, diem(i).Y2D, diem(i).X2D - 0.8 * tlstb, 0)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                nguyen = Len(diem(i).Ten)
                If nguyen < Len(Format(diem(i).h, "0.000")) Then nguyen = Len(Format(diem(i).h, "0.000"))
                nguyen = nguyen - 1
                idc = frmDrawing.Draw.AddLine(diem(i).Y2D + tlstb, diem(i).X2D, 0, diem(i).Y2D + tlstb + nguyen * tlstb, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                idc = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y2D + tlstb + nguyen * tlstb / 2, diem(i).X2D + tlstb / 4, diem(i).h, 1, tlstb, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
                idc = frmDrawing.Draw.AddText2(Format(diem(i).h, "0.000"), diem(i).Y2D + tlstb + nguyen * tlstb / 2, diem(i).X2D - tlstb / 4, diem(i).h, 7, tlstb, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(idc, idview)
            End If
        Next
        frmDrawing.Draw.AddLayer("Dohinh", 7, 1, 1)
        For i = 0 To ncanh - 1
            ' Each edge line joins the points indexed by id and ic, read after dc is called with
            ' the edge's two ends.
            dc(canh(i).dd, canh(i).dc)
            idc = frmDrawing.Draw.AddLine(diem(id).Y2D, diem(id).X2D, 0, diem(ic).Y2D, diem(ic).X2D, 0)
            frmDrawing.Draw.EntityPutLayerID(idc, 3)
        Next
        ' Two frames share the extent's centre and are padded by 0.25·stb and 0.3·stb, giving a
        ' double border.
        idc = frmDrawing.Draw.AddRect((maxY + minY) / 2, (maxX + minX) / 2, 0, 0.25 * stb + maxY - minY, 0.25 * stb + maxX - minX, 0)
        idc = frmDrawing.Draw.AddRect((maxY + minY) / 2, (maxX + minX) / 2, 0, 0.3 * stb + maxY - minY, 0.3 * stb + maxX - minX, 0)
        ' The drawing is refreshed only after all entities have been added.
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
    End Sub
End Class
