' Draws the control network into the drawing form and runs the input boxes and the results tab of
' this form. XemDoHinh runs DocTriDo and DoHinhLuoi, then writes point names, observed lines,
' angle arcs and error ellipses onto separate layers, reading the shared arrays diem, dohinh, goc,
' Major, Minor and MajorAngle. The numeric text boxes share one key filter that swallows letters
' and most punctuation, and Enter moves focus along a fixed path. Opening the fifth tab resizes
' the shared arrays, reloads point names from BangNhapdiemgoc, runs DocTriDo and TimDiemMoi, then
' fills lstTendiem and Bang3.
Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form

    Public Sub XemDoHinh()
        '*** Hàm tạo bản vẽ và vẽ lưới khống chế NL3
        On Error Resume Next
        ' Both calls run before any drawing call, so the counts and arrays read below are the ones
        ' present after them.
        DocTriDo()
        DoHinhLuoi()
        frmDrawing.Show()
        frmDrawing.Draw.FileNew()
        '*** Đặt tên điểm
        Dim idTextv2 As Integer
        frmDrawing.Draw.AddLayer("Tendiem", 7, 1, 1)
        For i = 0 To nd - 1
            ' Y is passed before X, so survey Y becomes the horizontal drawing coordinate, as in
            ' every entity below; text height is stb/25 rounded to a whole number, e.g. stb 1000
            ' gives 40, while stb below 12.5 rounds to 0.
            idTextv2 = frmDrawing.Draw.AddText2(Trim(diem(i).Ten), diem(i).Y, diem(i).X, 0, 0, (Math.Round(stb / 25, 0)), 1, 0, 1)
            frmDrawing.Draw.EntityPutLayerID(idTextv2, 2)
        Next
        '*** Vẽ các cạnh đo
        Dim idLinev2 As Integer
        frmDrawing.Draw.AddLayer("Dohinh", 7, 1, 1)
        ' dohinh is walked from 1 to ndohinh, unlike the zero-based point and angle loops; dd and
        ' dc are indices into diem that give the two ends of each line.
        For i = 1 To ndohinh
            idLinev2 = frmDrawing.Draw.AddLine(diem(dohinh(i).dd).Y, diem(dohinh(i).dd).X, 0, diem(dohinh(i).dc).Y, diem(dohinh(i).dc).X, 0)
            frmDrawing.Draw.EntityPutLayerID(idLinev2, 3)
        Next
        '*** vẽ góc bằng cung tròn
        Dim idArcv2 As Integer
        frmDrawing.Draw.AddLayer("Trido", 7, 1, 1)
        For i = 0 To ngoc - 1
            tgp(goc(i).dt, goc(i).dg, goc(i).dp)
            ' Radius stb/(8+8*rad) shrinks as the angle grows: with stb 800, rad 0 gives 100 and
            ' rad 1 gives 50, so nested angles at one station get distinct arcs.
            idArcv2 = frmDrawing.Draw.AddArc(diem(ig).Y, diem(ig).X, 0, stb / (8 + 8 * goc(i).rad), goc(i).alfaP, goc(i).rad)
            frmDrawing.Draw.EntityPutLayerID(idArcv2, 4)
        Next
        '***ve sai so
        Dim idElipseSS As Integer
        frmDrawing.Draw.AddLayer("ElipSaiso", 10, 1, 1)
        For i = 0 To nd - 1
            ' The angle is replaced by pi/2 minus itself to suit the swapped axes, and the result
            ' is written back into MajorAngle itself. Example: pi becomes -pi/2, and the next line
            ' adds 2pi to give 3pi/2; one addition only lifts values down to -2pi.
            MajorAngle(i) = Pi / 2 - MajorAngle(i)
            If MajorAngle(i) < 0 Then MajorAngle(i) = MajorAngle(i) + 2 * Pi
            ' Semi-axes are stb times half of Major and Minor, e.g. Major 0.02 with stb 1000 gives
            ' a semi-axis of 10.
            idElipseSS = frmDrawing.Draw.AddEllipse(diem(i).Y, diem(i).X, 0, (stb * Major(i) / 2), (stb * Minor(i) / 2), MajorAngle(i))
            frmDrawing.Draw.EntityPutLayerID(idElipseSS, 5)
        Next
        frmDrawing.Draw.Update()
        frmDrawing.Draw.Execute(102)
    End Sub
    Private Sub txtHo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHo.Click
        txtHo.SelectAll()
    End Sub
    Private Sub txtHo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHo.Enter
        txtHo.SelectAll()
    End Sub
    Private Sub txtHo_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim loaikhongchophepnhap As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        ' Every ASCII letter and the listed symbols become Chr(0); digits, '.', '-', '+' and space
        ' are not in the list and pass through.
        If InStr(1, loaikhongchophepnhap, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        ' Writing Chr(0) back and setting Handled keeps the rejected key out of the box.
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtma.Click
        txtma.SelectAll()
    End Sub
    Private Sub txtma_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtma.Enter
        txtma.SelectAll()
    End Sub
    Private Sub txtma_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtma.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' Enter moves focus along ma, mb, msa, msb and back to ma; Enter is not in the list, so
        ' the key is then passed on unchanged.
        If KeyAscii = 13 Then
            txtmb.Focus()
        End If
        Dim loaikhongchophepnhap As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, loaikhongchophepnhap, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmb.Click
        txtmb.SelectAll()
    End Sub
    Private Sub txtmb_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmb.Enter
        txtmb.SelectAll()
    End Sub
    Private Sub txtmb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtmsa.Focus()
        End If
        Dim loaikhongchophepnhap As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, loaikhongchophepnhap, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmsa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmsa.Click
        txtmsa.SelectAll()
    End Sub
    Private Sub txtmsa_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmsa.Enter
        txtmsa.SelectAll()
    End Sub
    Private Sub txtmsa_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsa.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtmsb.Focus()
        End If
        Dim loaikhongchophepnhap As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, loaikhongchophepnhap, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmsb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmsb.Click
        txtmsb.SelectAll()
    End Sub
    Private Sub txtmsb_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtmsb.Enter
        txtmsb.SelectAll()
    End Sub
    Private Sub txtmsb_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmsb.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtma.Focus()
        End If

        Dim loaikhongchophepnhap As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, loaikhongchophepnhap, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txttenluoi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txttenluoi.Click
        txttenluoi.SelectAll()
    End Sub
    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' This only warns: the text is not cut, and the message repeats on every further change
        ' while the name is longer than 74 characters.
        If (Len(txttenluoi.Text) > 74) Then
            MsgBox("Tên lưới quá dài")
        End If
    End Sub
    Private Sub txttenluoi_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.Enter
        txttenluoi.SelectAll()
    End Sub
    Private Sub txttenluoi_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txttenluoi.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' This box has no character filter; Handled is set only if a null character itself is
        ' typed.
        If KeyAscii = 13 Then
            txtma.Focus()
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub txtmQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtmQ.Click
        txtmQ.SelectAll()
    End Sub
    Private Sub txtHm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHm.Click
        txtHm.SelectAll()
        ' Checking OptTrungbinh raises CheckedChanged only when it was unchecked, which hides
        ' BangNhapdocao and focuses txtHm again.
        OptTrungbinh.Checked = True
    End Sub
    Private Sub txtHm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHm.Enter
        txtHm.SelectAll()
        OptTrungbinh.Checked = True
    End Sub
    Private Sub txtHm_KeyPress(ByVal sender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtHm.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = 13 Then
            txtHo.Focus()
        End If
        Dim loaikhongchophepnhap As String = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, loaikhongchophepnhap, Chr(KeyAscii)) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then eventArgs.Handled = True
    End Sub
    Private Sub OptTrungbinh_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptTrungbinh.CheckedChanged
        ' The grid BangNhapdocao is shown only while OptTrungbinh is unchecked.
        If OptTrungbinh.Checked = True Then
            BangNhapdocao.Visible = False
            txtHm.Focus()
        Else
            BangNhapdocao.Visible = True
        End If
    End Sub
    Private Sub CmdNhapdocao_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdNhapdocao.Click
    End Sub
    Private Sub SSTab1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                                            Handles SSTab1.SelectedIndexChanged
        On Error Resume Next
        ' Index 4 is the fifth tab; the rebuild below runs each time that tab is selected.
        If SSTab1.SelectedIndex = 4 Then
            lstTendiem.Items.Clear()
            Soluong()
            ' ReDim without Preserve discards all earlier contents; the bounds are upper indices,
            ' so diem(sdg) holds sdg+1 entries.
            ReDim goc(ngoc), canh(ncanh), pvi(npvi + 1), diem(sdg)
            For i = 0 To sdg - 1
                ' An empty first cell makes Value.ToString raise an error that On Error Resume
                ' Next skips, leaving that name unset.
                diem(i).Ten = BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString
            Next i
            DocTriDo()
            TimDiemMoi()
            For i = 0 To nd - 1
                lstTendiem.Items.Add(diem(i).Ten)
            Next i
            ' With nd 5 the grid gets 8 rows and the loop below numbers rows 0 to 6 as 1 to 7,
            ' leaving the last row unnumbered; with nd 0 the row count is left as it was.
            If nd > 0 Then Bang3.RowCount = nd + 3
            For i = 0 To Bang3.RowCount - 2
                Bang3.Rows(i).HeaderCell.Value = CStr(i + 1)
            Next i
            For i = 0 To Bang3.ColumnCount - 1
                ' Columns are headed Tuyến 1, Tuyến 2 and so on, one per column.
                Bang3.Columns(i).HeaderText = "Tuyến " & CStr(i + 1)
            Next i
        End If
    End Sub

    '*** Khai báo các góc
    Private Structure Angle
        ''' <summary>
        ''' dt, dg and dp are the three point names passed to tgp when the angle is drawn.
        ''' </summary>
        Public dt As String
        Public dg As String
        Public dp As String
        ''' <summary>
        ''' rad sets the arc radius in XemDoHinh and is passed to AddArc together with alfaP.
        ''' </summary>
        Public rad As Double
        Public alfaT As Double
        Public alfaP As Double
    End Structure
    '*** Khai báo các cạnh
    Private Structure Distance
        Public dd As String
        Public dc As String
        Public s As Double
    End Structure
    Private Structure Azimuth
        Public dd As String
        Public dc As String
        Public rad As Double
    End Structure
    '*** Khai báo các điểm
    Private Structure Point
        Public Ten As String
        ''' <summary>
        ''' X and Y are handed to the drawing in the order Y, X.
        ''' </summary>
        Public X As Double
        Public Y As Double
        Public ma As Short
    End Structure
    Private Structure Shape
        ''' <summary>
        ''' dd and dc are Short indices into diem, unlike the string point names at the ends of
        ''' Distance and Azimuth.
        ''' </summary>
        Public dd As Short
        Public dc As Short
        Public ma As Short
    End Structure
    Private Structure Triangle
        Public Dinh1 As String
        Public Dinh2 As String
        Public Dinh3 As String
        Public W As Double
    End Structure
End Class
