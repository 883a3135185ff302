' Converts grid data into a total-station observation file: known points come from Grid1, and
' station blocks plus observed points from Grid2 are turned into computed horizontal angles,
' zenith angles and slope distances. A single handler fills the point list from Grid1 and then
' walks Grid2 block by block. Each block starts at a row whose first cell reads TRAM, and the
' points observed from it are appended to the same list, so a later block can use them as station
' or backsight. Lines go to Convert.txt in the user's Documents CalviMex folder through file
' number 2, and the file is then shown in frmDocument.
Partial Class frmChitiet
    Inherits System.Windows.Forms.Form

    Private Structure Point
        Public Ten As String
        Public X As Double
        Public Y As Double
        Public H As Double
        Public ma As String
    End Structure

    Private Sub btConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConvert.Click
        On Error GoTo Loi
        ' Slot 0 stays unused, so points occupy indices 1 to ndiem and UBound(diem) stays equal to
        ' ndiem. Reading Grid1 stops at the first row that lacks a name, X, Y or H.
        ReDim diem(0) : ndiem = 0
        For i = 0 To Grid1.RowCount - 1
            If Grid1.Rows(i).Cells(0).Value <> Nothing And Grid1.Rows(i).Cells(1).Value <> Nothing And Grid1.Rows(i).Cells(2).Value <> Nothing And Grid1.Rows(i).Cells(3).Value <> Nothing Then
                ndiem = ndiem + 1
                ReDim Preserve diem(UBound(diem) + 1)
                diem(ndiem).Ten = Trim(Grid1.Rows(i).Cells(0).Value.ToString)
                diem(ndiem).X = Val(Grid1.Rows(i).Cells(1).Value)
                diem(ndiem).Y = Val(Grid1.Rows(i).Cells(2).Value)
                diem(ndiem).H = Val(Grid1.Rows(i).Cells(3).Value)
                If Grid1.Rows(i).Cells(4).Value <> Nothing Then diem(ndiem).ma = Trim(Grid1.Rows(i).Cells(4).Value.ToString)
            Else
                Exit For
            End If
        Next i
        ' Every exit path, including the error handler at Loi, closes file number 2 so that the
        ' next run can reopen it.
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Convert.txt", OpenMode.Output)
        ii = 0 : i = 1
        Tendiem = Trim(Grid2.Rows(i - 1).Cells(0).Value.ToString)
        Do While UCase(Trim(Tendiem)) = "TRAM"
            Dim Gno, Gpt As String
            Dim GocBS, Tph, Giay, Scao As Double
            Dim Hm, Cm, iTram, iDH As Integer
            iTram = 0 : iDH = 0
            Tentram = Trim(Grid2.Rows(i - 1).Cells(1).Value.ToString)
            TenDH = Trim(Grid2.Rows(i - 1).Cells(2).Value.ToString)
            Cmay = Val(Grid2.Rows(i - 1).Cells(3).Value)
            Ctieu = Val(Grid2.Rows(i - 1).Cells(4).Value)
            ' The station and backsight lookups take the first point whose name matches exactly
            ' after trimming. A zero index means no match, and the run stops with a message before
            ' anything is written for that block.
            For j = 1 To ndiem
                If diem(j).Ten = Tentram Then
                    iTram = j : Exit For
                End If
            Next j
            If iTram = 0 Then MsgBox("Điểm đặt máy " & Tentram & " chưa có toạ độ", MsgBoxStyle.Critical, Me.Text) : Grid2.CurrentCell = Grid2.Item(1, i - 1) : FileClose(2) : Exit Sub
            For j = 1 To ndiem
                If diem(j).Ten = TenDH Then
                    iDH = j : Exit For
                End If
            Next j
            If iDH = 0 Then MsgBox("Điểm định hướng " & TenDH & " chưa có toạ độ", MsgBoxStyle.Critical, Me.Text) : Grid2.CurrentCell = Grid2.Item(2, i - 1) : FileClose(2) : Exit Sub

            DX = diem(iDH).X - diem(iTram).X
            DY = diem(iDH).Y - diem(iTram).Y
            DH = diem(iDH).H - diem(iTram).H
            al = alfa(DX, DY)
            Kcach = Math.Sqrt(DX * DX + DY * DY)
            ' The slope distance combines the horizontal distance with the height difference
            ' between target and instrument: Kcach 30 and Ctieu - Cmay + DH of 40 give Scao 50.
            Scao = Math.Sqrt(Kcach * Kcach + (Ctieu - Cmay + DH) * (Ctieu - Cmay + DH))
            'Tinh goc dung
            Gdung = Math.Atan((Ctieu - Cmay + DH) / Kcach)
            ' The zenith is 90° minus the elevation angle, so a level sight gives 90. It is split
            ' into degrees, minutes and seconds, and the seconds are rounded by Format "00". Tph
            ' 87.5 gives 87, 30 and 00, printed as 87.3000.
            Tph = 90.0# - (Gdung * 180.0# / Math.PI)
            Hm = Fix(Tph)
            Cm = Fix((Tph - Hm) * 60.0#)
            Giay = Format(((Tph - Hm) * 60.0# - Cm) * 60.0#, "00")
            ' Rounding can produce 60 seconds, so it carries into the minutes and then into the
            ' degrees. Tph 10.99999 rounds to 59 minutes and 60 seconds, which becomes 11° 00'
            ' 00".
            If Giay = 60 Then Giay = 0 : Cm = Cm + 1
            If Cm = 60 Then Cm = 0 : Hm = Hm + 1
            Select Case cboFormat.Text
                Case "Topcon SSS"
                    PrintLine(2, "STN     " & Tentram & "," & Grid2.Rows(i - 1).Cells(3).Value)
                    PrintLine(2, "BS      " & TenDH & "," & Grid2.Rows(i - 1).Cells(4).Value)
                    PrintLine(2, "SD      0.0000," & Format(Hm, "00") & "." & Format(Cm, "00") & Format(Giay, "00") & "," & Format(Scao, "0.000"))

                Case "Leica GSI 8"
                Case ""
                    MsgBox("Chưa nhập định dạng máy cần convert", MsgBoxStyle.OkCancel, "Cảnh báo")
            End Select

            i = i + 1
            Tendiem = Trim(Grid2.Rows(i - 1).Cells(0).Value)

            ' Rows after a TRAM row are observed points with X, Y, H, target height and an
            ' optional code, up to the next TRAM row or an empty name. Each one is appended to
            ' diem, and ii counts the output records.
            Do While UCase(Tendiem) <> "TRAM" And Tendiem <> ""
                ndiem = ndiem + 1
                ii = ii + 1
                ReDim Preserve diem(UBound(diem) + 1)
                diem(ndiem).Ten = Trim(Grid2.Rows(i - 1).Cells(0).Value.ToString)
                diem(ndiem).X = Val(Grid2.Rows(i - 1).Cells(1).Value)
                diem(ndiem).Y = Val(Grid2.Rows(i - 1).Cells(2).Value)
                diem(ndiem).H = Val(Grid2.Rows(i - 1).Cells(3).Value)
                Ctieu = Val(Grid2.Rows(i - 1).Cells(4).Value)
                If Grid2.Rows(i - 1).Cells(5).Value <> Nothing Then diem(ndiem).ma = Trim(Grid2.Rows(i - 1).Cells(5).Value.ToString) Else diem(ndiem).ma = ""
                DX = diem(ndiem).X - diem(iTram).X
                DY = diem(ndiem).Y - diem(iTram).Y
                DH = diem(ndiem).H - diem(iTram).H
                GocBS = alfa(DX, DY)
                ' The horizontal angle is the point's azimuth from the station minus the backsight
                ' azimuth al. A negative difference is wrapped by adding 2π, which keeps the
                ' result in the 0 to 360 degree range after conversion.
                Gbang = GocBS - al
                If Gbang < 0 Then Gbang = Math.PI * 2 + Gbang
                'Tinh goc ngang
                Tph = Gbang * 180.0# / Math.PI
                Hm = Fix(Tph)
                Cm = Fix((Tph - Hm) * 60.0#)
                Giay = Format((((Tph - Hm) * 60.0#) - Cm) * 60.0#, "00")
                If Giay = 60 Then Giay = 0 : Cm = Cm + 1
                If Cm = 60 Then Cm = 0 : Hm = Hm + 1
                Gno = Format(Hm, "00") & "." & Format(Cm, "00") & Format(Giay, "00")
                Kcach = Math.Sqrt(DX * DX + DY * DY)
                Scao = Math.Sqrt(Kcach * Kcach + (Ctieu - Cmay + DH) * (Ctieu - Cmay + DH))
                'Tinh goc dung
                Gdung = Math.Atan((Ctieu - Cmay + DH) / Kcach)
                Tph = 90.0# - (Gdung * 180.0# / Math.PI)
                Hm = Fix(Tph)
                Cm = Fix((Tph - Hm) * 60.0#)
                Giay = Format(((Tph - Hm) * 60.0# - Cm) * 60.0#, "00")
                If Giay = 60 Then Giay = 0 : Cm = Cm + 1
                If Cm = 60 Then Cm = 0 : Hm = Hm + 1
                'Tinh goc dung
                Gpt = Format(Hm, "00") & "." & Format(Cm, "00") & Format(Giay, "00")

                Select Case cboFormat.Text
                    Case "Topcon SSS"
                        PrintLine(2, "SS      " & diem(ndiem).Ten & "," & Format(Ctieu, "0.000") & "," & diem(ndiem).ma)
                        PrintLine(2, "SD      " & Gno & "," & Gpt & "," & Format(Scao, "0.000"))
                    Case "Leica GSI 8"
                        ' The name is right-aligned to 8 characters with zeros, so P12 becomes
                        ' 00000P12. Every space in the name also turns into 0.
                        Tendiem = Space(8 - Len(diem(ndiem).Ten)) & diem(ndiem).Ten
                        Tendiem = Tendiem.Replace(" ", "0")
                        ' Format treats the leading 11 as literal text, so ii 3 becomes 110003.
                        ' Angles lose the dot and are multiplied by 10, so 87.3000 becomes
                        ' 08730000. Distances and heights are written in millimetres, so 50 m
                        ' becomes 00050000.
                        PrintLine(2, Format(ii, "110000") + "+" & Tendiem & " 21.024+" & Format(Val(Gno.Replace(".", "")) * 10, "00000000") & " 22.024+" & Format(Val(Gpt.Replace(".", "")) * 10, "00000000") & " 31...0+" & Format(Scao * 1000, "00000000") & " 51....+000+000 87...0+" & Format(Ctieu * 1000, "00000000") & " 88...0+" & Format(Cmay * 1000, "00000000"))
                        If diem(ndiem).ma <> "" Then
                            ii = ii + 1
                            Madiem = Space(8 - Len(diem(ndiem).ma)) & diem(ndiem).ma
                            Madiem = Madiem.Replace(" ", "0")
                            ' Only a point with a code gets a second record, and it takes its own
                            ' ii number.
                            PrintLine(2, Format(ii, "410000") & "+" & Madiem & " 42....+00000000 43....+00000000 44....+00000000 45....+00000000 46....+00000000 47....+00000000 48....+00000000 49....+00000000 ")
                        End If
                End Select
                i = i + 1
                ' An empty cell gives an empty name, which ends both loops.
                If Grid2.Rows(i - 1).Cells(0).Value <> Nothing Then
                    Tendiem = Trim(Grid2.Rows(i - 1).Cells(0).Value)
                Else
                    Tendiem = ""
                End If
            Loop
        Loop
        FileClose(2)
        sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\Convert.txt"
        Me.WindowState = FormWindowState.Minimized
        frmDocument.WindowState = FormWindowState.Normal
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
        frmDocument.rtfText.SelectAll()
        frmDocument.rtfText.SelectionFont = New Font("Courier New", frmDocument.rtfText.SelectionFont.Size)
        Exit Sub
' Any runtime error, such as reading a row past the end of Grid2, lands here, reports the message
' and closes the output file.
Loi:
        MsgBox(Err.Description, MsgBoxStyle.Critical, Me.Text)
        FileClose(2)
    End Sub

End Class
