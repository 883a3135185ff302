' Computes X, Y and H for observed points from the rows of Bangdiemdo, starting from the known
' points in BangDiemgoc, and shows every point in BangXYH. The click handler first copies the
' known points into the 1-based diem array, then walks Bangdiemdo in blocks. Each block opens with
' a row whose first cell is TRAM. That row names the point the observations start from, an
' orienting point or a "*" azimuth, an orientation reading and a height added to each H.
' Observation rows follow until the next TRAM row or a blank name. Each observation is appended to
' diem, so a later block can start from a point computed in an earlier one.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmChitiet
    Inherits System.Windows.Forms.Form
	
	Private Sub CmdTinhXYH_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CmdTinhXYH.Click
        ' All angles are converted to radians with this value before Sin, Cos and Tan are applied.
        Const Pi As Double = 3.14159265358979
		Dim n As Integer
		Dim jtram, jdh As Integer
		Dim d, ph As Integer
		Dim tiphan As Double
        ' Any runtime error, such as a Nothing cell met by ToString, jumps to loi. BangXYH is
        ' written only at the end, so after an error it keeps its earlier contents.
        On Error GoTo loi
        Soluong()

        If ngoc < 1 Then
            MsgBox("Chưa nhập số liệu gốc", MsgBoxStyle.Critical, "Thông báo")
            Exit Sub
        End If

        ' Index 0 of diem and diemtram stays unused. Each append grows the array by one, so the
        ' newest entry always sits at index ndiem or ntram.
        ReDim diem(0)
        ReDim diemtram(0)
        ndiem = 0
        ntram = 0
        ProgressBar1.Visible = True
        ProgressBar1.Maximum = ndo + 1
        ProgressBar1.Value = 0
        ' Adds a blank trailing row so that the Rows(i) look-ahead after the last observation
        ' finds an empty name. The row is added only when the last row is not already blank.
        If Not (Bangdiemdo.Rows(Bangdiemdo.RowCount - 1).Cells(0).Value = Nothing) Then
            Bangdiemdo.RowCount = Bangdiemdo.RowCount + 1
        End If
		
		' Known points fill diem(1..ngoc) first, so a name lookup finds them before any computed
		' point with the same name.
		For i = 1 To ngoc
			ndiem = ndiem + 1
			ReDim Preserve diem(UBound(diem) + 1)
			diem(i).Ten = Trim(BangDiemgoc.Rows(i - 1).Cells(0).Value.ToString)
			diem(i).X = Val(BangDiemgoc.Rows(i - 1).Cells(1).Value)
			diem(i).Y = Val(BangDiemgoc.Rows(i - 1).Cells(2).Value)
			diem(i).H = Val(BangDiemgoc.Rows(i - 1).Cells(3).Value)
			
			If Not (BangDiemgoc.Rows(i - 1).Cells(4).Value = Nothing) Then
				diem(i).ma = Trim(BangDiemgoc.Rows(i - 1).Cells(4).Value.ToString)
			End If
		Next 
		
		' If no option is checked, n keeps 0.
		If OptInputStyle1.Checked Then n = 1
		If OptInputStyle2.Checked Then n = 2
		If OptInputStyle3.Checked Then n = 3
		If OptInputStyle4.Checked Then n = 4
		If OptInputStyle5.Checked Then n = 5
		
		' i is a 1-based row number, so Rows(i - 1) is the current row and Rows(i) is the row
		' after it. Processing stops unless the very first row is a TRAM row.
		i = 1
		Tendiem = Trim(Bangdiemdo.Rows(i - 1).Cells(0).Value.ToString)
		Do While UCase(Trim(Tendiem)) = "TRAM"
			
			jtram = 0
			jdh = 0
			Tentram = Trim(Bangdiemdo.Rows(i - 1).Cells(1).Value.ToString)
            TenDH = Trim(Bangdiemdo.Rows(i - 1).Cells(2).Value.ToString)
			
			' The linear search also covers points computed in earlier blocks, because the search
			' runs to ndiem.
			For j = 1 To ndiem
				If diem(j).Ten = Tentram Then
					jtram = j
					Exit For
				End If
			Next 
			If jtram = 0 Then
                MsgBox("Điểm đặt máy " & Trim(Tentram) & " chưa có toạ độ", MsgBoxStyle.Critical, Me.Text)
				Bangdiemdo.CurrentCell = Bangdiemdo.Item(1, i - 1)
				SSTab1.SelectedIndex = 0
				Exit Sub
			End If
			
			ntram = ntram + 1
			ReDim Preserve diemtram(UBound(diemtram) + 1)
			diemtram(ntram) = diem(jtram)
			
			' A name starting with "*" carries an azimuth in place of an orienting point.
			' Otherwise, al is taken from alfa on the coordinate differences toward the orienting
			' point.
			If Not gLeft(TenDH, 1) = "*" Then
				For j = 1 To ndiem
					If diem(j).Ten = TenDH Then
						jdh = j
						Exit For
					End If
				Next 
				If jdh = 0 Then
                    MsgBox("Điểm định hướng " & Trim(TenDH) & " chưa có toạ độ", MsgBoxStyle.Critical, Me.Text)
					Bangdiemdo.CurrentCell = Bangdiemdo.Item(2, i - 1)
					SSTab1.SelectedIndex = 0
					Exit Sub
				End If
				ntram = ntram + 1
				ReDim Preserve diemtram(UBound(diemtram) + 1)
				diemtram(ntram) = diem(jdh)
				
				DX = diem(jdh).X - diem(jtram).X
				DY = diem(jdh).Y - diem(jtram).Y
				al = alfa(DX, DY)
			Else
				' The angle is parsed as d.mmss. "*12.3045" becomes "12.30450000", giving
				' 12°30'45". "12.3" is padded to "12.30000", which reads as 30 minutes. "12" gets
				' ".0000" appended and reads as 12°0'0".
				Xau = Mid(TenDH, 2, Len(TenDH))
				Xau = Xau & IIf(InStr(1, Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
				ii = InStr(1, Xau, ".", CompareMethod.Text)
				d = Val(Mid(Xau, 1, ii))
				ph = Val(Mid(Xau, ii + 1, 2))
				tiphan = Val(Mid(Xau, ii + 3, 2))
				al = (d + ph / 60 + tiphan / 3600) * Pi / 180
				
				ntram = ntram + 1
				ReDim Preserve diemtram(UBound(diemtram) + 1)
				diemtram(ntram).Ten = TenDH
				' A point 100 units away along al is stored in diemtram only and never enters
				' diem, so later lookups cannot find it.
				diemtram(ntram).X = diem(jtram).X + 100 * Cos(al)
				diemtram(ntram).Y = diem(jtram).Y + 100 * Sin(al)
			End If
			
			If OptDegMiSe.Checked Then
				Xau = Trim(Bangdiemdo.Rows(i - 1).Cells(3).Value)
				Xau = Xau & IIf(InStr(1, Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
				ii = InStr(1, Xau, ".", CompareMethod.Text)
				d = Val(Mid(Xau, 1, ii))
				ph = Val(Mid(Xau, ii + 1, 2))
				tiphan = Val(Mid(Xau, ii + 3, 2))
				Gquy0 = (d + ph / 60 + tiphan / 3600) * Pi / 180
			Else
				Gquy0 = Val(Bangdiemdo.Rows(i - 1).Cells(3).Value) * Pi / 180
			End If
			
			
			' Under style 4, Cmay is not read and keeps its value from before.
			If Not OptInputStyle4.Checked Then
				Cmay = Val(Bangdiemdo.Rows(i - 1).Cells(4).Value)
			End If
			
			' Trim turns a Nothing cell into an empty name, which ends the block.
			Tendiem = Trim(Bangdiemdo.Rows(i).Cells(0).Value)
            Do While Not (UCase(Trim(Tendiem)) = "TRAM" Or Trim(Tendiem) = "")
				i = i + 1
                ProgressBar1.Value = i

				ndiem = ndiem + 1
				ReDim Preserve diem(UBound(diem) + 1)
				diem(ndiem).Ten = Tendiem
				If n <= 4 Then
					
					Kcach = Val(Bangdiemdo.Rows(i - 1).Cells(1).Value)
					If OptDegMiSe.Checked Then
						Xau = Trim(Bangdiemdo.Rows(i - 1).Cells(2).Value)
						Xau = Xau & IIf(InStr(1, Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
						ii = InStr(1, Xau, ".", CompareMethod.Text)
						d = Val(Mid(Xau, 1, ii))
						ph = Val(Mid(Xau, ii + 1, 2))
						tiphan = Val(Mid(Xau, ii + 3, 2))
						Gbang = (d + ph / 60 + tiphan / 3600) * Pi / 180
					Else
						Gbang = Val(Bangdiemdo.Rows(i - 1).Cells(2).Value) * Pi / 180
					End If
					
					' Each horizontal reading is measured from the orientation reading, then
					' turned by al. Example: a reading of 10° with Gquy0 350° gives -340°, then
					' +360° gives 20°, and al is added to that.
					Gbang = Gbang - Gquy0
					If Gbang < 0 Then Gbang = Gbang + 2 * Pi
					Gbang = Gbang + al
					
					If n <= 2 Then
						If OptDegMiSe.Checked Then
							Xau = Trim(Bangdiemdo.Rows(i - 1).Cells(3).Value)
							Xau = Xau & IIf(InStr(1, Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
							ii = InStr(1, Xau, ".", CompareMethod.Text)
							d = Val(Mid(Xau, 1, ii))
							ph = Val(Mid(Xau, ii + 1, 2))
							tiphan = Val(Mid(Xau, ii + 3, 2))
							Gdung = (d + ph / 60 + tiphan / 3600) * Pi / 180
						Else
							Gdung = Val(Bangdiemdo.Rows(i - 1).Cells(3).Value) * Pi / 180
						End If
						
						' With this option, the vertical reading is taken as measured from the
						' vertical and becomes π/2 minus itself.
						If OptGocthiendinh.Checked Then
							Gdung = Pi / 2 - Gdung
						End If
						
						Ctieu = Val(Bangdiemdo.Rows(i - 1).Cells(4).Value)
						
						If Not (Bangdiemdo.Rows(i - 1).Cells(5).Value = Nothing) Then
							diem(ndiem).ma = (Bangdiemdo.Rows(i - 1).Cells(5).Value).ToString
						End If
						
						' Style 1 reduces the distance in cell 1 by Cos(Gdung) before use. Style 2
						' uses it as given.
						If n = 1 Then
							Kcach = Kcach * Cos(Gdung)
							diem(ndiem).X = (diem(jtram).X) + (Kcach * Cos(Gbang))
							diem(ndiem).Y = (diem(jtram).Y) + (Kcach * Sin(Gbang))
							diem(ndiem).H = (diem(jtram).H) + (Kcach * Tan(Gdung)) + (Cmay) - (Ctieu)
						End If
						
						If n = 2 Then
							diem(ndiem).X = (diem(jtram).X) + (Kcach * Cos(Gbang))
							diem(ndiem).Y = (diem(jtram).Y) + (Kcach * Sin(Gbang))
							diem(ndiem).H = (diem(jtram).H) + (Kcach * Tan(Gdung)) + (Cmay) - (Ctieu)
						End If
					End If
					' Style 3 takes a height difference from cell 3 in place of a vertical angle.
					If n = 3 Then
						VD = Val(Bangdiemdo.Rows(i - 1).Cells(3).Value)
						Ctieu = Val(Bangdiemdo.Rows(i - 1).Cells(4).Value)
						diem(ndiem).X = (diem(jtram).X) + (Kcach * Cos(Gbang))
						diem(ndiem).Y = (diem(jtram).Y) + (Kcach * Sin(Gbang))
						diem(ndiem).H = (diem(jtram).H) + (Cmay) + (VD) - (Ctieu)
						If Not (Bangdiemdo.Rows(i - 1).Cells(5).Value = Nothing) Then
							diem(ndiem).ma = (Bangdiemdo.Rows(i - 1).Cells(5).Value).ToString
						End If
					End If
					' Style 4 sets only X and Y. H is not assigned.
					If n = 4 Then
						diem(ndiem).X = (diem(jtram).X) + (Kcach * Cos(Gbang))
						diem(ndiem).Y = (diem(jtram).Y) + (Kcach * Sin(Gbang))
					End If
				End If
				
				If n > 4 Then
                    ' Cell 1 minus cell 2 is doubled and scaled by txtHesoK. Example: 1.500 and
                    ' 1.200 with K = 100 give 2 × 0.3 × 100 = 60. Cell 2 also serves as Ctieu.
                    Kcach = 2 * (Val(Bangdiemdo.Rows(i - 1).Cells(1).Value) - Val(Bangdiemdo.Rows(i - 1).Cells(2).Value)) * Val(txtHesoK.Text)
					Ctieu = Val(Bangdiemdo.Rows(i - 1).Cells(2).Value)
					If Not (Bangdiemdo.Rows(i - 1).Cells(5).Value = Nothing) Then
						diem(ndiem).ma = Bangdiemdo.Rows(i - 1).Cells(5).Value.ToString
					End If
					
					If OptDegMiSe.Checked Then
						Xau = Trim(Bangdiemdo.Rows(i - 1).Cells(3).Value)
						Xau = Xau & IIf(InStr(1, Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
						ii = InStr(1, Xau, ".", CompareMethod.Text)
						d = Val(Mid(Xau, 1, ii))
						ph = Val(Mid(Xau, ii + 1, 2))
						tiphan = Val(Mid(Xau, ii + 3, 2))
						Gbang = (d + ph / 60 + tiphan / 3600) * Pi / 180
					Else
						Gbang = Val(Bangdiemdo.Rows(i - 1).Cells(3).Value) * Pi / 180
					End If
					Gbang = Gbang - Gquy0
					If Gbang < 0 Then Gbang = Gbang + 2 * Pi
					Gbang = Gbang + al
					
					If OptDegMiSe.Checked Then
						Xau = Trim(Bangdiemdo.Rows(i - 1).Cells(4).Value)
						Xau = Xau & IIf(InStr(1, Xau, ".", CompareMethod.Text) = 0, ".", "") & "0000"
						ii = InStr(1, Xau, ".", CompareMethod.Text)
						d = Val(Mid(Xau, 1, ii))
						ph = Val(Mid(Xau, ii + 1, 2))
						tiphan = Val(Mid(Xau, ii + 3, 2))
						Gdung = (d + ph / 60 + tiphan / 3600) * Pi / 180
					Else
						Gdung = Val(Bangdiemdo.Rows(i - 1).Cells(4).Value) * Pi / 180
					End If
					If OptGocthiendinh.Checked Then
						Gdung = Pi / 2 - Gdung
					End If
					If n = 5 Then
						' The distance is scaled by Cos² of the vertical angle. At 0° the 60 stays
						' 60.
						Kcach = Kcach * Cos(Gdung) * Cos(Gdung)
						diem(ndiem).X = (diem(jtram).X) + (Kcach * Cos(Gbang))
						diem(ndiem).Y = (diem(jtram).Y) + (Kcach * Sin(Gbang))
						diem(ndiem).H = (diem(jtram).H) + (Kcach * Tan(Gdung)) + (Cmay) - (Ctieu)
					End If
				End If
				' The next row's name is read ahead here. It decides whether the inner loop
				' continues.
				If Not (Bangdiemdo.Rows(i).Cells(0).Value = Nothing) Then
					Tendiem = Trim(Bangdiemdo.Rows(i).Cells(0).Value.ToString)
				Else
					Tendiem = ""
				End If
			Loop 
			' Steps past the row that ended the block, so Rows(i - 1) is that row when the outer
			' test runs again.
			i = i + 1
            ProgressBar1.Value = i
		Loop 
		ProgressBar1.Visible = False
		
		' BangXYH gets one row per diem entry, known points first, plus one spare row.
		BangXYH.RowCount = ndiem + 1
		For i = 1 To ndiem
			BangXYH.Rows(i - 1).HeaderCell.Value = CStr(i)
			BangXYH.Rows(i - 1).Cells(0).Value = diem(i).Ten
			BangXYH.Rows(i - 1).Cells(1).Value = VB6.Format(diem(i).X, "0.000")
			BangXYH.Rows(i - 1).Cells(2).Value = VB6.Format(diem(i).Y, "0.000")
			BangXYH.Rows(i - 1).Cells(3).Value = VB6.Format(diem(i).H, "0.000")
			BangXYH.Rows(i - 1).Cells(4).Value = diem(i).ma
		Next 
		
		' Switches to the results tab only after a full successful run.
		SSTab1.SelectedIndex = 1
		Exit Sub

loi: 	 
        ' Hides the progress bar left visible by the interrupted run.
        ProgressBar1.Visible = False
        MsgBox("Có lỗi trong tính toán, đề nghị xem lại các thông số đã chọn", MsgBoxStyle.Information, "Thông báo")
	End Sub


    'Khai báo control cho designer windown
End Class
