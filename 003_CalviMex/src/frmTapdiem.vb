''' <summary>
''' Builds the surface point set (dinh(1..tPoints) in mdTopo, which frmTIN triangulates) from the
''' points, texts and blocks of one drawing layer. The layer is chosen in cboLop or picked in the
''' drawing (LENH 52, which frmDrawing answers by filling cboLop).
''' </summary>
Public Class frmTapdiem

    Private Sub frmTapdiem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tt As Integer = frmDrawing.Draw.GetFirstLayer
        cboLop.Items.Clear()
        Do While tt <> 0
            cboLop.Items.Add(frmDrawing.Draw.LayerGetName(tt))
            tt = frmDrawing.Draw.GetNextLayer(tt)
        Loop
        cboLop.Text = frmDrawing.Draw.LayerGetName(frmDrawing.Draw.GetFirstLayer)
    End Sub

    Private Sub btChonLop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btChonLop.Click
        LENH = 52
        frmDrawing.Draw.Execute(501)
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub btTao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTao.Click
        Dim ita, Layer As Integer
        tPoints = 0
        ReDim dinh(0)
        Layer = frmDrawing.Draw.GetFirstLayer
        Do While Layer <> 0
            If frmDrawing.Draw.LayerGetName(Layer) = Trim(cboLop.Text) Then
                ita = frmDrawing.Draw.LayerGetFirstEntity(Layer)
                Do While ita <> 0
                    ' Points (1), texts (5) and blocks (6) each give one vertex. X and Y are
                    ' swapped as frmTIN stores them: dinh.X holds the drawing Y.
                    Select Case frmDrawing.Draw.EntityGetType(ita)
                        Case 1
                            tPoints += 1
                            ReDim Preserve dinh(tPoints)
                            dinh(tPoints).X = frmDrawing.Draw.PointGetY(ita)
                            dinh(tPoints).Y = frmDrawing.Draw.PointGetX(ita)
                            dinh(tPoints).Z = frmDrawing.Draw.PointGetZ(ita)
                        Case 5
                            tPoints += 1
                            ReDim Preserve dinh(tPoints)
                            dinh(tPoints).X = frmDrawing.Draw.TextGetY(ita)
                            dinh(tPoints).Y = frmDrawing.Draw.TextGetX(ita)
                            dinh(tPoints).Z = frmDrawing.Draw.TextGetZ(ita)
                        Case 6
                            tPoints += 1
                            ReDim Preserve dinh(tPoints)
                            dinh(tPoints).X = frmDrawing.Draw.BlockGetBaseY(ita)
                            dinh(tPoints).Y = frmDrawing.Draw.BlockGetBaseX(ita)
                            dinh(tPoints).Z = frmDrawing.Draw.BlockGetBaseZ(ita)
                    End Select
                    ita = frmDrawing.Draw.LayerGetNextEntity(Layer, ita)
                Loop
            End If
            Layer = frmDrawing.Draw.GetNextLayer(Layer)
        Loop
        If tPoints > 2 Then
            lbThongbao.Text = "Tổng số điểm = " & tPoints
        Else
            MsgBox("Chưa có dữ liệu. Kiểm tra lại tên lớp đã chọn.", vbExclamation, "Cảnh báo")
        End If
    End Sub

    Private Sub btThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btThoat.Click
        Me.Close()
    End Sub
End Class
