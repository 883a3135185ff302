''' <summary>
''' Computes cut-and-fill volumes over a rotated rectangular grid laid on the drawing in
''' frmDrawing.Draw, comparing two triangulated surfaces chosen by name. Leaving any of the grid
''' text boxes calls Veluoi, which redraws a preview grid. CmdTinhKL redraws the grid, fills OV with
''' cell corners, loads both surfaces into TINtn and TINtk through ConvertTIN, samples them at every
''' corner with Hns, then labels node heights and cell volumes. Several buttons set LENH and start a
''' drawing command. hEntDB and hEntLT are public, so other code can fill them; Button1 plots their
''' vertices along with the grid nodes. Throughout, the form's x value goes into the drawing's Y
''' argument and y into X.
''' </summary>
Public Class frmKhoiluong
    ''' <summary>
    ''' Form-level loop counters shared by several methods; ii holds the one-based cell index (i -
    ''' 1) * ndY + j.
    ''' </summary>
    Dim i, ii As Integer
    ''' <summary>
    ''' One grid cell. Corner 1 is the cell origin, corner 2 lies dX along angle a, corner 3 is
    ''' opposite corner 1, and corner 4 lies dY along angle b; Htk and Htn hold the two surface
    ''' heights at the matching corner.
    ''' </summary>
    Private Structure Grid
        Dim x1, x2, x3, x4 As Double
        Dim y1, y2, y3, y4 As Double
        Dim h1, h2, h3, h4 As Double
        Dim Htk1, Htk2, Htk3, Htk4 As Double
        Dim Htn1, Htn2, Htn3, Htn4 As Double
        Dim S, V As Double
    End Structure
    ''' <summary>
    ''' Cells 1 to ndX * ndY after CmdTinhKL sizes it; slot 0 is never filled.
    ''' </summary>
    Dim OV() As Grid
    ''' <summary>
    ''' k is also the copy counter in ConvertTIN, which CmdTinhKL calls only after its own loops
    ''' over these fields finish.
    ''' </summary>
    Dim j, jj, k As Integer
    ''' <summary>
    ''' Point list built by Button1; nNote is the count and the array always keeps one spare slot
    ''' past it.
    ''' </summary>
    Dim Note() As Vertex
    Dim nNote As Integer
    ''' <summary>
    ''' Triangle arrays refilled by ConvertTIN; data starts at index 1 and slot 0 stays empty.
    ''' </summary>
    Dim TINtk(0) As TIN
    Dim TINtn(0) As TIN
    ''' <summary>
    ''' Text style handles created on the first CmdTinhKL run and reused while the form lives; 0
    ''' means not yet created.
    ''' </summary>
    Dim hfVntime As Integer
    Dim hfVntimeH As Integer
    Public hEntDB As Integer
    Public hEntLT(0) As Integer


    ''' <summary>
    ''' Fills both surface combos with every block whose name starts with "TIN.". With On Error
    ''' Resume Next, an empty list makes the two selection lines fail quietly and leaves the combos
    ''' blank. The last block found is preselected for TK and the first for TN.
    ''' </summary>
    Private Sub frmKhoiluong_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        CboTN.Items.Clear()
        CboTK.Items.Clear()
        Dim mBlock, mEnt As Integer
        mBlock = frmDrawing.Draw.GetFirstBlock
        While mBlock <> 0
            If gLeft(frmDrawing.Draw.BlockGetName(mBlock), 4) = "TIN." Then
                CboTN.Items.Add(frmDrawing.Draw.BlockGetName(mBlock))
                CboTK.Items.Add(frmDrawing.Draw.BlockGetName(mBlock))
            End If
            mBlock = frmDrawing.Draw.GetNextBlock(mBlock)
        End While
        CboTK.Text = CboTK.Items(CboTK.Items.Count - 1).ToString
        CboTN.Text = CboTN.Items(0).ToString
    End Sub

    ''' <summary>
    ''' Dispose closes the form and drops all grid and surface state held in its fields.
    ''' </summary>
    Private Sub CmdThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdThoat.Click
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the shared command code LENH to 30, starts drawing command 205, clears dong and
    ''' minimizes the form so the drawing is reachable.
    ''' </summary>
    Private Sub CmdXY_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles CmdXY.Click
        LENH = 30
        frmDrawing.Draw.Execute(205)
        dong = "" : Me.WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Blocks the listed punctuation and letters and shows a notice instead. Digits, '.', '-', '+'
    ''' and space still pass. Enter moves focus to the next box in the cycle Xmin, Ymin, alfa.
    ''' </summary>
    Private Sub txtXmin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtXmin.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then txtYmin.Focus()
        Dim s1 As String
        s1 = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, s1, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True

    End Sub

    ''' <summary>
    ''' Same filter as txtXmin; Enter moves on to the angle box.
    ''' </summary>
    Private Sub txtYmin_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtYmin.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then txtalfa.Focus()
        Dim s1 As String
        s1 = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, s1, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Same filter; Enter runs the cycle dX, dY, ndX, ndY and then back to Xmin.
    ''' </summary>
    Private Sub txtdX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdX.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then txtdY.Focus()
        Dim s1 As String
        s1 = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, s1, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub txtdY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdY.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then txtndX.Focus()
        Dim s1 As String
        s1 = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, s1, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub txtndX_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtndX.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then txtndY.Focus()
        Dim s1 As String
        s1 = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, s1, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub
    Private Sub txtndY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtndY.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)
        If KeyAscii = 13 Then txtXmin.Focus()
        Dim s1 As String
        s1 = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, s1, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        e.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then e.Handled = True
    End Sub

    ''' <summary>
    ''' Walks every layer and, on the layer whose name equals TINLayer, takes each polyline with
    ''' exactly 3 vertices as one triangle. Polylines with any other vertex count and non-polyline
    ''' entities are skipped. The result goes into TINtn when TIN_TN is True and into TINtk
    ''' otherwise, indexed from 1. If no triangles match, the target array holds only its empty slot
    ''' 0.
    ''' </summary>
    Private Sub ConvertTIN(ByVal TINLayer As String, ByVal TIN_TN As Boolean)
        Dim mBlock, mEnt As Integer
        Dim nTIN As Integer
        Dim TINtemp() As TIN
        ReDim TINtemp(0)
        mBlock = frmDrawing.Draw.GetFirstLayer
        While mBlock <> 0
            If frmDrawing.Draw.LayerGetName(mBlock) = TINLayer Then
                mEnt = frmDrawing.Draw.LayerGetFirstEntity(mBlock)
                While mEnt <> 0
                    If frmDrawing.Draw.EntityGetType(mEnt) = dpType.plPolyLine Then
                        If frmDrawing.Draw.PlineGetNumVers(mEnt) = 3 Then
                            ' Grows the array by one before filling it, so index nTIN always
                            ' exists.
                            ReDim Preserve TINtemp(UBound(TINtemp) + 1)
                            nTIN = nTIN + 1
                            ' Drawing Y is stored as x and drawing X as y, matching the grid
                            ' corners, whose x is passed to the drawing as Y.
                            TINtemp(nTIN).x1 = frmDrawing.Draw.PlineGetY(mEnt, 0)
                            TINtemp(nTIN).y1 = frmDrawing.Draw.PlineGetX(mEnt, 0)
                            TINtemp(nTIN).z1 = frmDrawing.Draw.PlineGetZ(mEnt, 0)
                            TINtemp(nTIN).x2 = frmDrawing.Draw.PlineGetY(mEnt, 1)
                            TINtemp(nTIN).y2 = frmDrawing.Draw.PlineGetX(mEnt, 1)
                            TINtemp(nTIN).z2 = frmDrawing.Draw.PlineGetZ(mEnt, 1)
                            TINtemp(nTIN).x3 = frmDrawing.Draw.PlineGetY(mEnt, 2)
                            TINtemp(nTIN).y3 = frmDrawing.Draw.PlineGetX(mEnt, 2)
                            TINtemp(nTIN).z3 = frmDrawing.Draw.PlineGetZ(mEnt, 2)
                        End If
                        mEnt = frmDrawing.Draw.LayerGetNextEntity(mBlock, mEnt)
                    Else
                        mEnt = frmDrawing.Draw.LayerGetNextEntity(mBlock, mEnt)
                    End If
                End While
            End If
            mBlock = frmDrawing.Draw.GetNextLayer(mBlock)
        End While
        If TIN_TN = True Then
            ' ReDim discards the previous surface, so each call fully replaces TINtn or TINtk.
            ReDim TINtn(nTIN)
            For k = 1 To nTIN
                TINtn(k).x1 = TINtemp(k).x1
                TINtn(k).y1 = TINtemp(k).y1
                TINtn(k).z1 = TINtemp(k).z1
                TINtn(k).x2 = TINtemp(k).x2
                TINtn(k).y2 = TINtemp(k).y2
                TINtn(k).z2 = TINtemp(k).z2
                TINtn(k).x3 = TINtemp(k).x3
                TINtn(k).y3 = TINtemp(k).y3
                TINtn(k).z3 = TINtemp(k).z3
            Next k
        Else
            ReDim TINtk(nTIN)
            For k = 1 To nTIN
                TINtk(k).x1 = TINtemp(k).x1
                TINtk(k).y1 = TINtemp(k).y1
                TINtk(k).z1 = TINtemp(k).z1
                TINtk(k).x2 = TINtemp(k).x2
                TINtk(k).y2 = TINtemp(k).y2
                TINtk(k).z2 = TINtemp(k).z2
                TINtk(k).x3 = TINtemp(k).x3
                TINtk(k).y3 = TINtemp(k).y3
                TINtk(k).z3 = TINtemp(k).z3
            Next k
        End If

    End Sub


    ''' <summary>
    ''' Redraws the preview grid on a layer and a block both named cboGridName.Text &amp; "OV",
    ''' deleting the old ones first, so each call replaces the previous preview. It reads the same
    ''' inputs as CmdTinhKL, and Val turns non-numeric text into 0.
    ''' </summary>
    Sub Veluoi()
        Dim xx1, x2, y2, yy1, a, b, xmin, ymin, d1, d2, p As Double
        Dim dX, dY, htG As Double
        Dim ndX, ndY As Integer
        Dim Len_i, Len_j As Double
        Dim Lay_Id, mBlock, mEnt As Integer
        xmin = Val(txtXmin.Text)
        ymin = Val(txtYmin.Text)
        dX = Val(txtdX.Text)
        dY = Val(txtdY.Text)
        p = dX : If p > dY Then p = dY
        ' Fix truncates the cell counts; for example, 4.7 gives 4 cells.
        ndX = Fix(Val(txtndX.Text))
        ndY = Fix(Val(txtndY.Text))
        'Tinh he so gia tri loai dau ngoac kep
        dong = txtalfa.Text : TachXau((dong))
        If UBound(MangXau) = 0 Then a = Val(MangXau(0))
        If UBound(MangXau) = 1 Then a = Val(MangXau(0)) + Val(MangXau(1)) / 60
        If UBound(MangXau) = 2 Then a = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
        a = a * Math.PI / 180
        If a > 2 * Math.PI Then a = a - 2 * Math.PI     '0<=a<360
        ' The angle is used as it is, as CmdTinhKL and Button1 use it, so the preview is the grid
        ' they compute. Example: −30° becomes 330°.
        If a < 0 Then a = a + 2 * Math.PI
        ' b is the second grid axis, a quarter turn counterclockwise from a, reduced below 2π. For
        ' example, a = 300° gives b = 30°.
        b = a + (Math.PI / 2)
        If b > 2 * Math.PI Then b = b - 2 * Math.PI     '0<=a<360
        frmDrawing.Draw.PutLwDisplay(-1)

        DeleteLayer(cboGridName.Text & "OV")
        frmDrawing.Draw.AddLayer(cboGridName.Text & "OV", 7, 1, 1)
        Lay_Id = GetIdLayer(cboGridName.Text & "OV")
        Dim Lamda As Integer
        mBlock = frmDrawing.Draw.GetBlockByName(cboGridName.Text & "OV")
        If mBlock <> 0 Then frmDrawing.Draw.DeleteBlock(mBlock)
        ' The block base point is the grid origin, passed as (ymin, xmin) like every other point
        ' here.
        Lamda = frmDrawing.Draw.AddBlock(cboGridName.Text & "OV", ymin, xmin, 0)

        'Ve U
        For i = 0 To ndX
            x2 = xmin + dX * i * Math.Cos(a)
            y2 = ymin + dX * i * Math.Sin(a)
            yy1 = x2 + dY * ndY * Math.Cos(b)
            xx1 = y2 + dY * ndY * Math.Sin(b)
            mEnt = frmDrawing.Draw.AddLine(y2, x2, 0, xx1, yy1, 0)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)
            frmDrawing.Draw.BlockAddEntity(Lamda, mEnt)

        Next i
        'Ve V
        For i = 0 To ndY
            x2 = xmin + dY * i * Math.Cos(b)
            y2 = ymin + dY * i * Math.Sin(b)
            yy1 = x2 + dX * ndX * Math.Cos(a)
            xx1 = y2 + dX * ndX * Math.Sin(a)
            mEnt = frmDrawing.Draw.AddLine(y2, x2, 0, xx1, yy1, 0)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)
            frmDrawing.Draw.BlockAddEntity(Lamda, mEnt)
        Next i


        Dim BlXN As Integer
        BlXN = frmDrawing.Draw.BlockGetID(Lamda)
        ' The grid lines were also added to the block, so inserting it once at the origin shows
        ' the preview as a single block reference.
        mEnt = frmDrawing.Draw.AddInsBlock(BlXN, ymin, xmin, 0, 1, 0)
        frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)

        frmDrawing.Draw.Update()
        frmDrawing.Draw.Refresh()
    End Sub

    ''' <summary>
    ''' Runs the full computation. It redraws the grid on OV_Luoi and builds OV's corners. It reads
    ''' the boundary polyline and draws a symbol and an area label in each cell. It loads both
    ''' surfaces, samples them at all corners, and writes height, difference and volume labels on
    ''' three layers. Those layers are deleted and rebuilt on every run.
    ''' </summary>
    Private Sub CmdTinhKL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdTinhKL.Click
        Dim mBlock, mEnt As Integer

        Dim TNameTN As String = CboTN.Text
        Dim TNameTK As String = CboTK.Text
        Dim k As Integer
        Dim xx1, x2, y2, yy1, a, b, xmin, ymin, h1, h2, Hmin As Double
        Dim dX, dY, Lamda, htG As Double
        Dim ndX, ndY As Integer
        Dim x() As Double
        Dim y() As Double
        Dim Len_i, Len_j As Double
        Dim Lay_Id As Integer

        xmin = Val(txtXmin.Text)
        ymin = Val(txtYmin.Text)
        dX = Val(txtdX.Text)
        dY = Val(txtdY.Text)
        ' htG, the smaller cell side, scales every symbol and text height. For example, cells of
        ' 20 by 10 give htG = 10 and labels htG/30 ≈ 0.33 high.
        htG = dX : If htG > dY Then htG = dY
        ndX = Fix(Val(txtndX.Text))
        ndY = Fix(Val(txtndY.Text))
        ' One slot per cell plus the unused slot 0. For example, ndX = 4 and ndY = 3 gives indices
        ' 0 to 12.
        ReDim OV(ndX * ndY)
        'Tinh he so gia tri loai dau ngoac kep
        dong = txtalfa.Text : TachXau((dong))
        If UBound(MangXau) = 0 Then a = Val(MangXau(0))
        If UBound(MangXau) = 1 Then a = Val(MangXau(0)) + Val(MangXau(1)) / 60
        If UBound(MangXau) = 2 Then a = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
        a = a * Math.PI / 180
        ' Only values above 2π are reduced; a negative angle stays negative, and Cos and Sin give
        ' the same directions either way.
        If a > 2 * Math.PI Then a = a - 2 * Math.PI     '0<=a<360
        b = a + (Math.PI / 2) : If b > 2 * Math.PI Then b = b - 2 * Math.PI     '0<=a<360
        frmDrawing.Draw.PutLwDisplay(-1)

        DeleteLayer("OV_Luoi")
        frmDrawing.Draw.AddLayer("OV_Luoi", 7, 1, 1)
        Lay_Id = GetIdLayer("OV_Luoi")
        If hfVntime = 0 Then hfVntime = frmDrawing.Draw.AddTStyle("Vntime", ".vntime.vcf")
        If hfVntimeH = 0 Then hfVntimeH = frmDrawing.Draw.AddTStyle("VntimeH", ".vntimeH.vcf")
        frmDrawing.Draw.SetCurTStyle(hfVntime)
        '***Ve U
        For i = 0 To ndX
            x2 = xmin + dX * i * Math.Cos(a)
            y2 = ymin + dX * i * Math.Sin(a)
            yy1 = x2 + dY * ndY * Math.Cos(b)
            xx1 = y2 + dY * ndY * Math.Sin(b)
            mEnt = frmDrawing.Draw.AddLine(y2, x2, 0, xx1, yy1, 0)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)
        Next i
        '*** Ve V
        For i = 0 To ndY
            x2 = xmin + dY * i * Math.Cos(b)
            y2 = ymin + dY * i * Math.Sin(b)
            yy1 = x2 + dX * ndX * Math.Cos(a)
            xx1 = y2 + dX * ndX * Math.Sin(a)
            mEnt = frmDrawing.Draw.AddLine(y2, x2, 0, xx1, yy1, 0)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)
        Next i

        '*****danh bang OV cac mang 4 not OV
        For i = 1 To ndX
            For j = 1 To ndY
                ii = (i - 1) * ndY + j
                OV(ii).x1 = xmin + (i - 1) * dX * Math.Cos(a) + (j - 1) * dY * Math.Cos(b)
                OV(ii).y1 = ymin + (i - 1) * dX * Math.Sin(a) + (j - 1) * dY * Math.Sin(b)
                OV(ii).x2 = OV(ii).x1 + dX * Math.Cos(a)
                OV(ii).y2 = OV(ii).y1 + dX * Math.Sin(a)
                OV(ii).x3 = OV(ii).x2 + dY * Math.Cos(b)
                OV(ii).y3 = OV(ii).y2 + dY * Math.Sin(b)
                OV(ii).x4 = OV(ii).x1 + dY * Math.Cos(b)
                OV(ii).y4 = OV(ii).y1 + dY * Math.Sin(b)
            Next j
        Next i
        'Danh bang x,y cac dinh cua polyline bien

        If EntPolyline > 0 Then
            k = frmDrawing.Draw.PlineGetNumVers(EntPolyline)
            ReDim y(k), x(k)
            If frmDrawing.Draw.PlineGetY(EntPolyline, 0) = frmDrawing.Draw.PlineGetY(EntPolyline, k - 1) And frmDrawing.Draw.PlineGetX(EntPolyline, 0) = frmDrawing.Draw.PlineGetX(EntPolyline, k - 1) Then k = k - 1
            For j = 0 To k - 1
                y(j) = frmDrawing.Draw.PlineGetY(EntPolyline, j)
                x(j) = frmDrawing.Draw.PlineGetX(EntPolyline, j)
            Next j
        End If

        '********************Tinh Volume
        For i = 1 To ndX * ndY
            Dim xg, yg As Double    'Toa do trong tam
            Dim Vol As Double       'Khoi luong
            ' The centroid is the mean of the four corners, which for a parallelogram cell is its
            ' centre.
            xg = (OV(i).x1 + OV(i).x2 + OV(i).x3 + OV(i).x4) / 4
            yg = (OV(i).y1 + OV(i).y2 + OV(i).y3 + OV(i).y4) / 4

            'Ve vong tron tam tai trong tam OV
            mEnt = frmDrawing.Draw.AddCircle(yg, xg, 0, htG / 2.9)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)

            'Ve vong tron thu hai, tam tai trong tam OV
            mEnt = frmDrawing.Draw.AddCircle(yg, xg, 0, htG / 3)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)

            '**** Ve ky hieu tai trong tam OV
            x2 = xg + (htG * Math.Cos(a) / 12) - htG * Math.Sqrt(15) * Math.Cos(b) / 12
            y2 = yg + (htG * Math.Sin(a) / 12) - htG * Math.Sqrt(15) * Math.Sin(b) / 12
            xx1 = xg + (htG * Math.Cos(a) / 12) + htG * Math.Sqrt(15) * Math.Cos(b) / 12
            yy1 = yg + (htG * Math.Sin(a) / 12) + htG * Math.Sqrt(15) * Math.Sin(b) / 12
            mEnt = frmDrawing.Draw.AddLine(y2, x2, 0, yy1, xx1, 0)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)

            x2 = xg - (htG * Math.Cos(a) / 12) - htG * Math.Sqrt(15) * Math.Cos(b) / 12
            y2 = yg - (htG * Math.Sin(a) / 12) - htG * Math.Sqrt(15) * Math.Sin(b) / 12
            xx1 = xg - (htG * Math.Cos(a) / 12) + htG * Math.Sqrt(15) * Math.Cos(b) / 12
            yy1 = yg - (htG * Math.Sin(a) / 12) + htG * Math.Sqrt(15) * Math.Sin(b) / 12
            mEnt = frmDrawing.Draw.AddLine(y2, x2, 0, yy1, xx1, 0)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)

            '**** Ve dien tich o tai trong tam OV
            x2 = xg - (0.125 * htG * Math.Cos(a))
            y2 = yg - (0.125 * htG * Math.Sin(a))
            ' Writes the cell area dX·dY, rotated by -a, just off the centre along a. For example,
            ' 20 by 10 prints 200.00.
            mEnt = frmDrawing.Draw.AddText2(Format(dX * dY, "0.00"), y2, x2, 0, 4, htG / 20, 1, -a, 1)
            frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id)
        Next i

        '************chuyen TIN thanh OV
        ConvertTIN(TNameTN, True)
        ConvertTIN(TNameTK, False)
        For i = 1 To ndX * ndY
            ' Hns is called for each of the four corners of every cell, so a node shared by up to
            ' four cells is sampled up to four times.
            OV(i).Htn1 = Hns(OV(i).x1, OV(i).y1, TINtn)
            OV(i).Htk1 = Hns(OV(i).x1, OV(i).y1, TINtk)

            OV(i).Htn2 = Hns(OV(i).x2, OV(i).y2, TINtn)
            OV(i).Htk2 = Hns(OV(i).x2, OV(i).y2, TINtk)

            OV(i).Htn3 = Hns(OV(i).x3, OV(i).y3, TINtn)
            OV(i).Htk3 = Hns(OV(i).x3, OV(i).y3, TINtk)

            OV(i).Htn4 = Hns(OV(i).x4, OV(i).y4, TINtn)
            OV(i).Htk4 = Hns(OV(i).x4, OV(i).y4, TINtk)
        Next i

        '******** Ve cao do TN, TK, Chenh cao
        DeleteLayer("OV_CaodoTN")
        DeleteLayer("OV_CaodoTK")
        DeleteLayer("OV_ChenhCao")
        Dim Lay_Id_TN As Integer
        Dim Lay_Id_TK As Integer
        Dim Lay_Id_DC As Integer
        frmDrawing.Draw.AddLayer("OV_CaodoTN", 7, 1, 1)
        Lay_Id_TN = GetIdLayer("OV_CaodoTN")

        frmDrawing.Draw.AddLayer("OV_CaodoTK", 10, 1, 1)
        Lay_Id_TK = GetIdLayer("OV_CaodoTK")

        frmDrawing.Draw.AddLayer("OV_ChenhCao", 6, 1, 1)
        Lay_Id_DC = GetIdLayer("OV_ChenhCao")
        For i = 1 To ndX
            For j = 1 To ndY
                ii = (i - 1) * ndY + j
                ' The three labels at one node share a point and differ only in the alignment
                ' argument and layer. The difference is Htk minus Htn.
                mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htn1, "0.00"), OV(ii).y1, OV(ii).x1, 0, 0, htG / 30, 1, -a, 1)
                frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TN)

                mEnt = frmDrawing.Draw.AddText2(Format(OV(ii).Htk1, "0.00"), OV(ii).y1, OV(ii).x1, 0, 2, htG / 30, 1, -a, 1)
                frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TK)

                mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htk1 - OV(ii).Htn1, "0.00"), OV(ii).y1, OV(ii).x1, 0, 6, htG / 30, 1, -a, 1)
                frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_DC)
                ' Each cell labels only corner 1. The last column adds corner 2, the last row
                ' adds corner 4 and the last cell corner 3, so shared nodes are not labelled twice.
                If i = ndX Then
                    mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htn2, "0.00"), OV(ii).y2, OV(ii).x2, 0, 0, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TN)

                    mEnt = frmDrawing.Draw.AddText2(Format(OV(ii).Htk2, "0.00"), OV(ii).y2, OV(ii).x2, 0, 2, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TK)

                    mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htk2 - OV(ii).Htn2, "0.00"), OV(ii).y2, OV(ii).x2, 0, 6, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_DC)
                End If
                If j = ndY Then
                    mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htn4, "0.00"), OV(ii).y4, OV(ii).x4, 0, 0, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TN)

                    mEnt = frmDrawing.Draw.AddText2(Format(OV(ii).Htk4, "0.00"), OV(ii).y4, OV(ii).x4, 0, 2, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TK)

                    mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htk4 - OV(ii).Htn4, "0.00"), OV(ii).y4, OV(ii).x4, 0, 6, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_DC)
                End If
                If i = ndX And j = ndY Then
                    mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htn3, "0.00"), OV(ii).y3, OV(ii).x3, 0, 0, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TN)

                    mEnt = frmDrawing.Draw.AddText2(Format(OV(ii).Htk3, "0.00"), OV(ii).y3, OV(ii).x3, 0, 2, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_TK)

                    mEnt = frmDrawing.Draw.AddText2(" " & Format(OV(ii).Htk3 - OV(ii).Htn3, "0.00"), OV(ii).y3, OV(ii).x3, 0, 6, htG / 30, 1, -a, 1)
                    frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_DC)
                End If
                '*** Ve khoi luong
                Dim xg, yg As Double    'Toa do trong tam
                Dim Vol As Double       'Khoi luong
                xg = (OV(ii).x1 + OV(ii).x2 + OV(ii).x3 + OV(ii).x4) / 4
                yg = (OV(ii).y1 + OV(ii).y2 + OV(ii).y3 + OV(ii).y4) / 4

                ' Averages the four corner differences (Htk minus Htn) and multiplies by the cell
                ' area. For example, differences 1, 2, 3 and 2 give a mean of 2; with dX = dY =
                ' 10, that prints 200.00. A negative result means Htk lies below Htn on average.
                Vol = (OV(ii).Htk1 - OV(ii).Htn1 + (OV(ii).Htk2 - OV(ii).Htn2) + (OV(ii).Htk3 - OV(ii).Htn3) + (OV(ii).Htk4 - OV(ii).Htn4)) / 4

                mEnt = frmDrawing.Draw.AddText2(Format(Vol * dX * dY, "0.00"), yg, xg, 0, 4, htG / 20, 1, -a, 1)
                frmDrawing.Draw.EntityPutLayerID(mEnt, Lay_Id_DC)

            Next j
        Next i

        frmDrawing.Draw.Update()

    End Sub
    ''' <summary>
    ''' Sets LENH to 31 before starting drawing command 501 and minimizes the form.
    ''' </summary>
    Private Sub cmdChonDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChonDB.Click
        LENH = 31
        frmDrawing.Draw.Execute(501)
        WindowState = 1
    End Sub

    ''' <summary>
    ''' Clearing hEntDB makes Button1 skip the boundary vertices.
    ''' </summary>
    Private Sub cmdXoaDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdXoaDB.Click
        hEntDB = 0
        cmdXoaDB.Enabled = False
    End Sub


    ''' <summary>
    ''' Same drawing command as cmdChonDB, but with LENH = 32.
    ''' </summary>
    Private Sub cmdThemLT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdThemLT.Click
        LENH = 32
        frmDrawing.Draw.Execute(501)
        WindowState = FormWindowState.Minimized
    End Sub

    ''' <summary>
    ''' Same drawing command again, with LENH = 33.
    ''' </summary>
    Private Sub cmdBotLT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBotLT.Click
        LENH = 33
        frmDrawing.Draw.Execute(501)
        WindowState = 1
    End Sub

    ''' <summary>
    ''' Collects points and draws them. First come all (ndX + 1)·(ndY + 1) grid nodes, for example
    ''' 12 when ndX = 2 and ndY = 3. Then come the vertices of hEntDB and of each positive handle in
    ''' hEntLT. Each point is added to the drawing with AddPoint.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim mBlock, mEnt As Integer

        Dim k As Integer
        Dim xx1, x2, y2, yy1, a, b, xmin, ymin, d1, d2 As Double
        Dim dX, dY, Lamda, p, htG As Double
        Dim ndX, ndY As Integer
        Dim x() As Double
        Dim y() As Double
        Dim Len_i, Len_j As Double
        Dim Lay_Id As Integer
        ' Note is reset on every click, so points never carry over between runs.
        ReDim Note(0)
        nNote = 0
        xmin = Val(txtXmin.Text) : ymin = Val(txtYmin.Text)
        dX = Val(txtdX.Text) : dY = Val(txtdY.Text)
        p = dX : If p > dY Then p = dY

        ndX = Fix(Val(txtndX.Text)) : ndY = Fix(Val(txtndY.Text))

        'Tinh he so gia tri loai dau ngoac kep
        dong = txtalfa.Text : TachXau((dong))
        If UBound(MangXau) = 0 Then a = Val(MangXau(0))
        If UBound(MangXau) = 1 Then a = Val(MangXau(0)) + Val(MangXau(1)) / 60
        If UBound(MangXau) = 2 Then a = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
        a = a * Math.PI / 180
        If a > 2 * Math.PI Then a = a - 2 * Math.PI     '0<=a<360
        b = a + (Math.PI / 2)
        If b > 2 * Math.PI Then b = b - 2 * Math.PI     '0<=a<360
        For i = 0 To ndX
            For j = 0 To ndY
                Note(nNote).X = xmin + i * dX * Math.Cos(a) + j * dY * Math.Cos(b)
                Note(nNote).Y = ymin + i * dX * Math.Sin(a) + j * dY * Math.Sin(b)
                nNote = nNote + 1
                ' Growing after each add keeps a free slot at index nNote for the next point.
                ReDim Preserve Note(UBound(Note) + 1)
            Next j
        Next i

        If hEntDB > 0 Then
            k = frmDrawing.Draw.PlineGetNumVers(hEntDB)
            ' Here the repeated closing vertex is dropped before sizing x and y, so both hold
            ' exactly k entries.
            If frmDrawing.Draw.PlineGetY(hEntDB, 0) = frmDrawing.Draw.PlineGetY(hEntDB, k - 1) And frmDrawing.Draw.PlineGetX(hEntDB, 0) = frmDrawing.Draw.PlineGetX(hEntDB, k - 1) Then k = k - 1
            ReDim y(k), x(k)
            For j = 0 To k - 1
                y(j) = frmDrawing.Draw.PlineGetY(hEntDB, j)
                x(j) = frmDrawing.Draw.PlineGetX(hEntDB, j)
                ' Vertices are stored with drawing Y as X, the same order the grid nodes use, so
                ' AddPoint(Note.Y, Note.X) puts them back where they were read.
                Note(nNote).X = y(j)
                Note(nNote).Y = x(j)
                nNote = nNote + 1
                ReDim Preserve Note(UBound(Note) + 1)
            Next j
        End If

        ' Reads entries 0 to UBound - 1 of hEntLT and skips zero handles.
        For i = 0 To UBound(hEntLT) - 1
            MsgBox(hEntLT(i))
            If hEntLT(i) > 0 Then
                k = frmDrawing.Draw.PlineGetNumVers(hEntLT(i))
                If frmDrawing.Draw.PlineGetY(hEntLT(i), 0) = frmDrawing.Draw.PlineGetY(hEntLT(i), k - 1) And frmDrawing.Draw.PlineGetX(hEntLT(i), 0) = frmDrawing.Draw.PlineGetX(hEntLT(i), k - 1) Then k = k - 1
                ReDim y(k), x(k)
                For j = 0 To k - 1
                    y(j) = frmDrawing.Draw.PlineGetY(hEntLT(i), j)
                    x(j) = frmDrawing.Draw.PlineGetX(hEntLT(i), j)
                    Note(nNote).X = y(j)
                    Note(nNote).Y = x(j)
                    nNote = nNote + 1
                    ReDim Preserve Note(UBound(Note) + 1)
                Next j
            End If
        Next i

        ' All nNote points are drawn in one batch, followed by a single Update.
        For i = 0 To nNote - 1
            frmDrawing.Draw.AddPoint(Note(i).Y, Note(i).X, 0)
        Next i
        frmDrawing.Draw.Update()

    End Sub

    ''' <summary>
    ''' Each grid input box redraws the preview when it loses focus, including when Enter moves
    ''' focus on.
    ''' </summary>
    Private Sub txtdX_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdX.Leave
        Veluoi()
    End Sub

    Private Sub txtdY_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdY.Leave
        Veluoi()
    End Sub
    Private Sub txtndX_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtndX.Leave
        Veluoi()
    End Sub

    Private Sub txtndY_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtndY.Leave
        Veluoi()
    End Sub

    Private Sub txtXmin_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtXmin.Leave
        Veluoi()
    End Sub

    Private Sub txtYmin_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYmin.Leave
        Veluoi()
    End Sub

    ''' <summary>
    ''' Leaving the angle box also redraws the preview, so the new rotation shows at once.
    ''' </summary>
    Private Sub txtalfa_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtalfa.Leave
        Veluoi()
    End Sub


End Class
