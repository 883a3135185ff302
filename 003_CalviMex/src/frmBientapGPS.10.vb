' Draws a GPS network into the drawing on frmDrawing and lets the user pick report folders and a
' TBC adjustment result file. XemDoHinh reads the shared point array diem (ndiem entries), the
' edge array canh (ncanh entries) and the scale stb. It draws a symbol and two labels for each
' point, one line for each edge, and two frames around the network. The folder buttons copy a
' chosen folder into their text boxes. The TBC button opens a file dialog, then looks in that
' file's folder for the .html report and points the TBC drive, directory and file lists at that
' folder.
Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

#Region "Biến toàn cục"
#End Region
#Region "Hàm xử lý"
    Private Sub XemDoHinh()
        ' Any failing drawing call is skipped and the rest still runs, so a partial drawing can
        ' result with no message shown.
        On Error Resume Next
        Dim ht As Integer
        Dim ten As String
        frmDrawing.Show()
        frmDrawing.Draw.FileNew()
        Dim vp As Double
        ' vp is the symbol and text unit, rounded to a whole number. For example, stb = 1000 gives
        ' 16.67, which rounds to 17. An stb below 30 gives 0, which collapses every symbol and
        ' label to a point.
        vp = Math.Round(stb / 60, 0)
        Dim ht1 As Integer
        Dim nhanf As Integer
        Dim nhanc As Integer
        Dim nhan As Integer
        Dim tstyleid As Integer
        Dim l As Integer
        Dim maxx, maxy, minx, miny As Double
        Dim n As Integer
        Dim d As Integer
        Dim c As Integer
        nhanf = 0
        nhanc = 0
        tstyleid = 0
        nhan = 0
        ' The text styles are searched for one named VnArial, and d keeps its handle. If none is
        ' found, d stays 0 and the style is added below.
        nhanf = frmDrawing.Draw.GetFirstTStyle()
        While nhanf <> 0
            ten = frmDrawing.Draw.TStyleGetName(nhanf)
            If ten = "VnArial" Then
                d = nhanf
                Exit While
            End If
            nhanf = frmDrawing.Draw.GetNextTStyle(nhanf)
        End While
        If d = 0 Then
            d = frmDrawing.Draw.AddTStyle("VnArial", ".VnArial.vcf")
        End If
        frmDrawing.Draw.AddLayer("MOC", 7, 1, 1)
        l = mdCadApi3.GetIdLayer("MOC")
        ' The bounds start from point 0 and widen inside the loop. Only the frame rectangles at
        ' the end use them.
        maxx = diem(0).X2D
        maxy = diem(0).Y2D
        minx = diem(0).X2D
        miny = diem(0).Y2D
        For i = 0 To ndiem - 1
            If maxx < diem(i).X2D Then maxx = diem(i).X2D
            If maxy < diem(i).Y2D Then maxy = diem(i).Y2D
            If minx > diem(i).X2D Then minx = diem(i).X2D
            If miny > diem(i).Y2D Then miny = diem(i).Y2D
            ' Drawing x is Y2D and drawing y is X2D. Points with mp2D = 0 get a filled triangle;
            ' all other points get a square with four outward ticks.
            If diem(i).mp2D = 0 Then
                frmDrawing.Draw.ClearVertices()
                ' The triangle has its apex 0.55·vp above the point and its base 0.257·vp below,
                ' spanning ±0.46·vp.
                frmDrawing.Draw.AddVertex2(diem(i).Y2D, diem(i).X2D + 0.55 * vp, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D - 0.46 * vp, diem(i).X2D - 0.257 * vp, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D + 0.46 * vp, diem(i).X2D - 0.257 * vp, 0, 0, 1, 1)
                ht = frmDrawing.Draw.AddPolyline(0, -1)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                frmDrawing.Draw.EntityPutFilled(ht, 1)
                frmDrawing.Draw.EntityPutColor(ht, 10)
                ' n is the leader width in vp units. It is the name length, or the length of the
                ' height formatted to two decimals when the name is shorter than the three-decimal
                ' form, minus 1. For example, name "GPS1" with h = 12.345 gives "12.35", so n = 5
                ' − 1 = 4.
                n = Len(diem(i).Ten)
                If n < Len(Format(diem(i).h, "0.000")) Then
                    n = Len(Format(diem(i).h, "0.00"))
                End If
                n = n - 1
                ' With vp = 17 and n = 4, the leader runs from x+17 to x+85. Both texts are
                ' centred at x+51, with the name vp/4 above the leader and the height vp/4 below
                ' it.
                ht = frmDrawing.Draw.AddLine(diem(i).Y2D + vp, diem(i).X2D, 0, diem(i).Y2D + vp + n * vp, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y2D + vp + (n * vp / 2), diem(i).X2D + vp / 4, diem(i).h, 1, vp, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddText2(Format(diem(i).h, "0.000"), diem(i).Y2D + vp + (n * vp / 2), diem(i).X2D - vp / 4, diem(i).h, 7, vp, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
            Else
                frmDrawing.Draw.ClearVertices()
                ' The square spans ±0.4·vp. Each tick runs from the square's edge out to 0.8·vp on
                ' its side.
                frmDrawing.Draw.AddVertex2(diem(i).Y2D + 0.4 * vp, diem(i).X2D - 0.4 * vp, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D - 0.4 * vp, diem(i).X2D - 0.4 * vp, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D - 0.4 * vp, diem(i).X2D + 0.4 * vp, 0, 0, 1, 1)
                frmDrawing.Draw.AddVertex2(diem(i).Y2D + 0.4 * vp, diem(i).X2D + 0.4 * vp, 0, 0, 1, 1)
                ht = frmDrawing.Draw.AddPolyline(0, -1)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddLine(diem(i).Y2D + 0.4 * vp, diem(i).X2D, 0, diem(i).Y2D + 0.8 * vp, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddLine(diem(i).Y2D, diem(i).X2D + 0.4 * vp, 0, diem(i).Y2D, diem(i).X2D + 0.8 * vp, 0)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddLine(diem(i).Y2D - 0.4 * vp, diem(i).X2D, 0, diem(i).Y2D - 0.8 * vp, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddLine(diem(i).Y2D, diem(i).X2D - 0.4 * vp, 0, diem(i).Y2D, diem(i).X2D - 0.8 * vp, 0)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                n = Len(diem(i).Ten)
                If n < Len(Format(diem(i).h, "0.000")) Then
                    n = Len(Format(diem(i).h, "0.00"))
                End If
                n = n - 1
                ht = frmDrawing.Draw.AddLine(diem(i).Y2D + vp, diem(i).X2D, 0, diem(i).Y2D + vp + n * vp, diem(i).X2D, 0)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddText2(diem(i).Ten, diem(i).Y2D + vp + (n * vp / 2), diem(i).X2D + vp / 4, diem(i).h, 1, vp, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
                ht = frmDrawing.Draw.AddText2(Format(diem(i).h, "0.000"), diem(i).Y2D + vp + (n * vp / 2), diem(i).X2D - vp / 4, diem(i).h, 7, vp, 1, 0, 1)
                frmDrawing.Draw.EntityPutLayerID(ht, l)
            End If
        Next i
        frmDrawing.Draw.AddLayer("Dohinh", 7, 1, 1)
        Dim kvp As Double
        Dim kvp3 As Double
        Dim kvp2 As Double
        kvp = 0.002
        kvp3 = 0.003
        kvp2 = 1.5

        For i = 0 To ncanh - 1
            ' The line below draws between diem(id) and diem(ic), so it relies on this call to set
            ' id and ic from the edge's two endpoints. The line goes on layer ID 3.
            dc(canh(i).dd, canh(i).dc)

            ht = frmDrawing.Draw.AddLine(diem(id).Y2D, diem(id).X2D, 0, diem(ic).Y2D, diem(ic).X2D, 0)
            frmDrawing.Draw.EntityPutLayerID(ht, 3)
        Next i
        ' The two frames share the centre of the point bounds and add margins of 0.25·stb and
        ' 0.30·stb. For example, an extent of 2000 × 1500 with stb = 1000 gives frames of 2250 ×
        ' 1750 and 2300 × 1800.
        ht = frmDrawing.Draw.AddRect((miny + maxy) / 2, (minx + maxx) / 2, 0, 0.25 * stb + maxy - miny, 0.25 * stb + maxx - minx, 0)
        ht = frmDrawing.Draw.AddRect((miny + maxy) / 2, (minx + maxx) / 2, 0, 0.30 * stb + maxy - miny, 0.30 * stb + maxx - minx, 0)
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
    End Sub
#End Region


    Private Sub btPathReportGPSPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPathReportGPSPro.Click
        ' ShowDialog's result is checked. On cancel the text box keeps its current value.
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath <> "" Then
            txtPathReportGPSPro.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btPathReportCompass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPathReportCompass.Click
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso FolderBrowserDialog1.SelectedPath <> "" Then
            txtPathReportCompass.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub

    Private Sub btAdjustmentTBC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdjustmentTBC.Click
        On Error Resume Next
        With DlgCommonDialogOpen
            .Title = "Mở tệp kết quả bình sai phần mềm TBC"
            .Filter = "Tệp kết quả bình sai (*.htm)|*.htm|Tệp kết quả bình sai (*.html)|*.html|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 2
            ' Because FilterIndex is 1-based, the value 2 preselects the *.html filter. A cancel
            ' leaves every control unchanged.
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            txtPathAdjustmentTBC.Text = DlgCommonDialogOpen.FileName
            ' Every .html file in the chosen file's folder is read whole. The first one that
            ' contains "Network Adjustment Report" (case-insensitive) replaces the chosen path. If
            ' none match, the user's choice stays.
            File1.Path = System.IO.Path.GetDirectoryName(DlgCommonDialogOpen.FileName)
            File1.Pattern = "*.html"
            For i = 0 To File1.Items.Count - 1
                FileOpen(2, File1.Path & "\" & File1.Items.Item(i).ToString(), OpenMode.Input)
                dong = InputString(2, LOF(2))
                If InStr(dong, "Network Adjustment Report", CompareMethod.Text) > 0 Then
                    txtPathAdjustmentTBC.Text = File1.Path & "\" & File1.Items.Item(i).ToString()
                    ' The file is closed here because Exit For skips the close at the end of the
                    ' loop.
                    FileClose(2)
                    Exit For
                End If
                FileClose(2)
            Next
            ' The TBC drive, directory and file lists and the report path box are all pointed at
            ' the chosen file's folder, whichever file matched.
            DriTBC.Drive = gLeft(File1.Path, 3)
            FileListBoxTBC.Path = System.IO.Path.GetDirectoryName(DlgCommonDialogOpen.FileName)
            FileListBoxTBC.Pattern = "*.html"
            Dir1TBC.Path = FileListBoxTBC.Path
            txtPathReportTBC.Text = System.IO.Path.GetDirectoryName(DlgCommonDialogOpen.FileName)
        End If
    End Sub

End Class
