' Converts survey station setups and measured points entered in two grids into a text file for a
' total station, and keeps the form's panels and pictures in step with radio-button choices.
' btConvert_Click loads known points from Grid1 into the shared diem array. It then walks Grid2
' one station block at a time, computing angles and distances from coordinates and writing records
' in the format chosen in cboFormat. Points measured from a station are appended to diem, so a
' later station can use them as its setup or backsight. The radio handlers only toggle visibility.
Imports IxvoRia.mdTopo
Imports IxvoRia.mdString

Partial Class frmChitiet
    Inherits System.Windows.Forms.Form

    Private Sub btConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btConvert.Click
        Const pi = 3.14159265358979
        'Doc file du lieu trong Grid
        On Error GoTo Loi
        ' diem is filled from index 1 and element 0 is a placeholder; ndiem counts filled entries,
        ' so diem(ndiem) is always the most recently added point.
        ReDim diem(0)
        ndiem = 0
        For i = 0 To Grid1.RowCount - 1
            ' Reading stops at the first row missing a name, X, Y or H, and later rows are
            ' ignored; the code in column 4 is optional.
            If Grid1.Rows(i).Cells(0).Value <> Nothing And Grid1.Rows(i).Cells(1).Value <> Nothing And Grid1.Rows(i).Cells(2).Value <> Nothing And Grid1.Rows(i).Cells(3).Value <> Nothing Then
                ndiem = ndiem + 1
                ReDim Preserve diem(UBound(diem) + 1)
                diem(ndiem).Ten = Trim(Grid1.Rows(i).Cells(0).Value.ToString())
                diem(ndiem).X = Val(Grid1.Rows(i).Cells(1).Value)
                diem(ndiem).Y = Val(Grid1.Rows(i).Cells(2).Value)
                diem(ndiem).H = Val(Grid1.Rows(i).Cells(3).Value)
                If Grid1.Rows(i).Cells(4).Value <> Nothing Then
                    diem(ndiem).ma = Trim(Grid1.Rows(i).Cells(4).Value.ToString())
                End If
            Else
                Exit For
            End If
        Next i
        '----------------------------------------------------------------------------------------------------------------------
        'Mo file thuc hien convert
        '----------------------------------------------------------------------------------------------------------------------
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\Convert.txt", OpenMode.Output)
        ' ii numbers output records across all stations and is never reset; i is a 1-based row
        ' counter, hence the i - 1 indexing.
        ii = 0
        i = 1
        Tendiem = Trim(Grid2.Rows(i - 1).Cells(0).Value.ToString())
        ' Each pass handles one block: a TRAM row holding station name, backsight name, instrument
        ' height and target height, followed by point rows. If the first row of Grid2 is not TRAM,
        ' nothing is written.
        Do While UCase(Trim(Tendiem)) = "TRAM"
            Dim id As Integer
            Dim id1 As Integer
            id = 0
            id1 = 0
            Tentram = Trim(Grid2.Rows(i - 1).Cells(1).Value.ToString())
            TenDH = Trim(Grid2.Rows(i - 1).Cells(2).Value.ToString())
            Cmay = Val(Grid2.Rows(i - 1).Cells(3).Value)
            Ctieu = Val(Grid2.Rows(i - 1).Cells(4).Value)
            ' Lookup is exact and case-sensitive, and the first match wins, so duplicate names
            ' resolve to the earliest entry.
            For j = 1 To ndiem
                If diem(j).Ten = Tentram Then
                    id = j
                    Exit For
                End If
            Next j
            ' Missing station coordinates stop the whole conversion; the offending cell is
            ' selected and the partly written file is closed.
            If id = 0 Then
                MsgBox("Điểm đặt máy " & Tentram & " chưa có toạ độ", MsgBoxStyle.Critical, Me.Text)
                Grid2.CurrentCell = Grid2.Item(1, i - 1)
                FileClose(2)
                Exit Sub
            End If
            For j = 1 To ndiem
                If diem(j).Ten = TenDH Then
                    id1 = j
                    Exit For
                End If
            Next j
            If id1 = 0 Then
                MsgBox("Điểm định hướng " & TenDH & " chưa có toạ độ", MsgBoxStyle.Critical, Me.Text)
                Grid2.CurrentCell = Grid2.Item(2, i - 1)
                FileClose(2)
                Exit Sub
            End If
            DX = diem(id1).X - diem(id).X
            DY = diem(id1).Y - diem(id).Y
            DH = diem(id1).H - diem(id).H
            ' al is the backsight azimuth and serves as the zero direction for every horizontal
            ' angle in this block.
            al = alfa(DX, DY)
            Kcach = Math.Sqrt(DX * DX + DY * DY)
            Dim ka1 As Double
            ' Slope distance combines horizontal distance with the height difference corrected by
            ' target height minus instrument height.
            ka1 = Math.Sqrt(Kcach * Kcach + (Ctieu - Cmay + DH) * (Ctieu - Cmay + DH))
            Gdung = Math.Atan((Ctieu - Cmay + DH) / Kcach)
            Dim g As Double
            Dim dd, mm As Integer
            Dim ss As Double
            ' Zenith angle in degrees is 90 minus the vertical angle.
            g = 90 - Gdung * 180 / pi
            dd = Fix(g)
            mm = Fix((g - dd) * 60)
            ' Seconds are rounded to whole seconds by Format, and a rounded 60 carries upward:
            ' 12.99995° gives 12°, 59', 59.82", which rounds to 60, so the value becomes
            ' 13°00'00".
            ss = Format(((g - dd) * 60 - mm) * 60, "00")
            If ss = 60 Then ss = 0 : mm = mm + 1
            If mm = 60 Then mm = 0 : dd = dd + 1
            ' FILE CONVERT SSS
            Select Case cboFormat.Text
                Case "Topcon SSS"
                    PrintLine(2, "STN     " & Tentram & "," & Grid2.Rows(i - 1).Cells(3).Value)
                    PrintLine(2, "BS      " & TenDH & "," & Grid2.Rows(i - 1).Cells(4).Value)
                    ' The backsight record carries a horizontal angle of 0.0000 and the zenith
                    ' angle as DD.MMSS.
                    PrintLine(2, "SD      " & "0.0000" & "," & Format(dd, "00") & "." & Format(mm, "00") & Format(ss, "00") & "," & Format(ka1, "0.000"))
                ' An empty format only warns; the loop continues and writes no records.
                Case ""
                    MsgBox("Chưa nhập định dạng máy cần convert", MsgBoxStyle.OkCancel, "Cảnh báo")
            End Select
            i = i + 1
            Tendiem = Trim(Grid2.Rows(i - 1).Cells(0).Value)
            Do While Not UCase(Tendiem) = "TRAM" And Not Tendiem = ""
                ' Each point row is appended to diem, reading name, X, Y, H, target height and an
                ' optional code.
                ndiem = ndiem + 1
                ii = ii + 1
                ReDim Preserve diem(UBound(diem) + 1)
                diem(ndiem).Ten = Trim(Grid2.Rows(i - 1).Cells(0).Value.ToString())
                diem(ndiem).X = Val(Grid2.Rows(i - 1).Cells(1).Value)
                diem(ndiem).Y = Val(Grid2.Rows(i - 1).Cells(2).Value)
                diem(ndiem).H = Val(Grid2.Rows(i - 1).Cells(3).Value)
                ' Ctieu is overwritten for each point, so each point's slope distance and zenith
                ' angle use its own target height.
                Ctieu = Val(Grid2.Rows(i - 1).Cells(4).Value)
                If Grid2.Rows(i - 1).Cells(5).Value <> Nothing Then
                    diem(ndiem).ma = Trim(Grid2.Rows(i - 1).Cells(5).Value.ToString())
                Else
                    diem(ndiem).ma = ""
                End If
                DX = diem(ndiem).X - diem(id).X
                DY = diem(ndiem).Y - diem(id).Y
                DH = diem(ndiem).H - diem(id).H
                Dim alDiem As Double
                alDiem = alfa(DX, DY)
                ' The horizontal angle is the point's azimuth minus the backsight azimuth, wrapped
                ' by 2π when negative. For example, al = 1.0 and alDiem = 0.5 give 2π − 0.5, which
                ' is 331.3521°, written as "331.2108".
                Gbang = alDiem - al
                If Gbang < 0 Then Gbang = 2 * pi + Gbang
                g = Gbang * 180 / pi
                dd = Fix(g)
                mm = Fix((g - dd) * 60)
                ss = Format(((g - dd) * 60 - mm) * 60, "00")
                If ss = 60 Then ss = 0 : mm = mm + 1
                If mm = 60 Then mm = 0 : dd = dd + 1
                Dim s3 As String
                s3 = Format(dd, "00") & "." & Format(mm, "00") & Format(ss, "00")
                Kcach = Math.Sqrt(DX * DX + DY * DY)
                Dim ka As Double
                ka = Math.Sqrt(Kcach * Kcach + (Ctieu - Cmay + DH) * (Ctieu - Cmay + DH))
                Gdung = Math.Atan((Ctieu - Cmay + DH) / Kcach)
                Dim g1 As Double
                Dim dd1, mm1 As Integer
                Dim ss1 As Double
                g1 = 90 - Gdung * 180 / pi
                dd1 = Fix(g1)
                mm1 = Fix((g1 - dd1) * 60)
                ss1 = Format(((g1 - dd1) * 60 - mm1) * 60, "00")
                If ss1 = 60 Then ss1 = 0 : mm1 = mm1 + 1
                If mm1 = 60 Then mm1 = 0 : dd1 = dd1 + 1
                Dim Gdung1 As String
                Gdung1 = Format(dd1, "00") & "." & Format(mm1, "00") & Format(ss1, "00")
                ' FILE CONVERT SSS
                Select Case cboFormat.Text
                    Case "Topcon SSS"
                        ' A Topcon point needs two lines: SS with name, target height and code,
                        ' then SD with horizontal angle, zenith angle and slope distance.
                        PrintLine(2, "SS      " & diem(ndiem).Ten & "," & Format(Ctieu, "0.000") & "," & diem(ndiem).ma)
                        PrintLine(2, "SD      " & s3 & "," & Gdung1 & "," & Format(ka, "0.000"))
                    Case "Leica GSI 8"
                        ' The name is padded on the left to eight characters with zeros, and any
                        ' spaces inside the name also become zeros. A name longer than eight
                        ' characters makes Space raise an error, which ends at Loi.
                        Tendiem = Space(8 - Len(diem(ndiem).Ten)) & diem(ndiem).Ten
                        Tendiem = Tendiem.Replace(" ", "0")
                        ' In the format "110000" the leading 11 is literal and the zeros pad ii to
                        ' four digits, so ii = 5 gives 110005. Angles drop the dot and are
                        ' multiplied by ten into eight digits, so "331.2108" becomes 33121080.
                        ' Distance and heights are written in thousandths, so 12.345 becomes
                        ' 00012345.
                        PrintLine(2, Format(ii, "110000") & "+" & Tendiem & " 21.024+" & Format(Val(s3.Replace(".", "")) * 10, "00000000") & " 22.024+" & Format(Val(Gdung1.Replace(".", "")) * 10, "00000000") & " 31...0+" & Format(ka * 1000, "00000000") & " 51....+000+000 87...0+" & Format(Ctieu * 1000, "00000000") & " 88...0+" & Format(Cmay * 1000, "00000000"))
                        ' A non-empty code adds a second record with its own number, prefixed 41
                        ' the same way.
                        If diem(ndiem).ma <> "" Then
                            ii = ii + 1
                            Madiem = Space(8 - Len(diem(ndiem).ma)) & diem(ndiem).ma
                            Madiem = Madiem.Replace(" ", "0")
                            PrintLine(2, Format(ii, "410000") & "+" & Madiem & " 42....+00000000 43....+00000000 44....+00000000 45....+00000000 46....+00000000 47....+00000000 48....+00000000 49....+00000000 ")
                        End If
                End Select
                '---------------------------------------------------------------
                i = i + 1
                ' An empty name ends the block and, because it is not TRAM, the outer loop as
                ' well.
                If Grid2.Rows(i - 1).Cells(0).Value <> Nothing Then
                    Tendiem = Trim(Grid2.Rows(i - 1).Cells(0).Value)
                Else
                    Tendiem = ""
                End If
            Loop
        Loop
        ' sFile is set only after a full run, and Exit Sub keeps the normal path out of the error
        ' handler.
        FileClose(2)
        sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\CalviMex\Convert.txt"
        Exit Sub
' Any runtime error, such as a row index past the grid or a long name, reports its message and
' closes file 2.
Loi:
        MsgBox(Err.Description, MsgBoxStyle.Critical, Me.Text)
        FileClose(2)
    End Sub
    ''' <summary>
    ''' Holds a named point with plane coordinates X and Y, height H and a code string in ma.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim X, Y, H As Double
        Dim ma As String
    End Structure

    ''' <summary>
    ''' Runs whenever rdPointSingle changes state but reads rdPointAttribute: GroupBox4 shows for
    ''' attributes, otherwise GroupBox2.
    ''' </summary>
    Private Sub rdPointSingle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointSingle.CheckedChanged
        If rdPointAttribute.Checked = True Then
            GroupBox4.Visible = True
            GroupBox2.Visible = False
        Else
            GroupBox4.Visible = False
            GroupBox2.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' All three style handlers share this body, so any change shows only the picture matching the
    ''' checked style; with none checked, visibility stays as it was.
    ''' </summary>
    Private Sub rdPointStype1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointStype1.CheckedChanged
        If rdPointStype1.Checked = True Then
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
        End If
        If rdPointStype2.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            PictureBox3.Visible = False
        End If
        If rdPointStype3.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same logic as the first style handler, so the result does not depend on which button fired.
    ''' </summary>
    Private Sub rdPointStype2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointStype2.CheckedChanged
        If rdPointStype1.Checked = True Then
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
        End If
        If rdPointStype2.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            PictureBox3.Visible = False
        End If
        If rdPointStype3.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Same logic again, covering changes raised by the third style button.
    ''' </summary>
    Private Sub rdPointStype3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdPointStype3.CheckedChanged
        If rdPointStype1.Checked = True Then
            PictureBox1.Visible = True
            PictureBox2.Visible = False
            PictureBox3.Visible = False
        End If
        If rdPointStype2.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = True
            PictureBox3.Visible = False
        End If
        If rdPointStype3.Checked = True Then
            PictureBox1.Visible = False
            PictureBox2.Visible = False
            PictureBox3.Visible = True
        End If
    End Sub
End Class
