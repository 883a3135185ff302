' Imports survey data from two text formats into the form's grid tables, one menu command per
' format. Each menu handler clears the shared open dialog, shows it, and passes any chosen path to
' its reader. The reader reads the file line by line through file number 1 and records the path in
' mruList. It then appends rows to Bangdiemdo: rows marked TRAM, each followed by its target rows.
' The RAW reader also fills BangDiemgoc. Both readers reset their row counters and grow the tables
' one row at a time, sharing form-level fields such as dong, MangXau and Madiem, which TachXau or
' Split fill before fields are read by index.
Option Strict Off
Option Explicit On

Imports System
Imports acApp = Autodesk.AutoCAD.ApplicationServices.Application
Imports Autodesk.AutoCAD.DatabaseServices
Imports Autodesk.AutoCAD.ApplicationServices
Imports Autodesk.AutoCAD.EditorInput
Imports Autodesk.AutoCAD.Runtime
Imports Autodesk.AutoCAD.Geometry
Imports Autodesk.AutoCAD.GraphicsInterface

Partial Friend Class frmChitiet
        Inherits System.Windows.Forms.Form
#Region "DPVHS"
        ''' <summary>
        ''' Reads an IDX file and appends rows to Bangdiemdo, using only SETUP blocks and skipping
        ''' every line outside them. The second line after SETUP gives Tentram from field 1, the
        ''' next line gives Cmay from field 1, and the third line after that is the first TRAM row;
        ''' later lines become target rows.
        ''' </summary>
        Public Sub OpenFileIDX(ByVal FileName As String)
            ' A failing statement, such as one on a short or malformed line, stops the import and
            ' the file is closed.

            FileOpen(1, FileName, Microsoft.VisualBasic.OpenMode.Input)
            Try

            mruList.AddItem(FileName)

            Dim thisLine As String
            ' Clearing Madiem keeps a code left by an earlier OpenFileRAW call out of column 5;
            ' this method never sets it, so every IDX row gets the cleared value.
            ndo = 0
            Madiem = ""
            Do Until EOF(1)
                dong = LineInput(1)
                ' Replace removes every tab at once, so the GoTo back to the label only rechecks
                ' and falls through; the same pattern strips quotes and commas below.
                dong = Trim(dong)
80:             If InStr(dong, vbTab) Then
                    dong = Replace(dong, vbTab, " ")
                    GoTo 80
                End If
                dong = Trim(dong)
                ' The match is exact after trimming, so lowercase or extra text on the line does
                ' not start a block.
                If dong = "SETUP" Then
                    ' The line right after SETUP is discarded unread.
                    dong = LineInput(1)
                    dong = LineInput(1)
                    dong = Trim(dong)
85:                 If InStr(dong, vbTab) Then
                        dong = Replace(dong, vbTab, " ")
                        GoTo 85
                    End If
81:                 If InStr(dong, Chr(34)) Then
                        dong = Replace(dong, Chr(34), " ")
                        GoTo 81
                    End If
                    dong = Trim(dong)
                    thisLine = dong
                    ' TachXau fills the shared MangXau; only index 1 is used here, as the name
                    ' written into column 1 of every TRAM row in this block.
                    TachXau(thisLine)
                    Tentram = MangXau(1)
                    dong = LineInput(1)
                    dong = Trim(dong)
87:                 If InStr(dong, vbTab) Then
                        dong = Replace(dong, vbTab, " ")
                        GoTo 87
                    End If
89:                 If InStr(dong, Chr(34)) Then
                        dong = Replace(dong, Chr(34), " ")
                        GoTo 89
                    End If
                    dong = Trim(dong)
                    thisLine = dong
                    TachXau(thisLine)
                    ' Semicolons become spaces before Val, which skips leading spaces and stops at
                    ' the first character it cannot read: ";1.500" gives " 1.500", then 1.5, shown
                    ' later as "1.500".
                    MangXau(1) = Replace(MangXau(1), ";", " ")
                    Cmay = Val(MangXau(1))
                    ' Two lines are skipped; the third is the first data line.
                    dong = LineInput(1)
                    dong = LineInput(1)
                    dong = LineInput(1)
                    dong = Trim(dong)
88:                 If InStr(dong, vbTab) Then
                        dong = Replace(dong, vbTab, " ")
                        GoTo 88
                    End If
90:                 If InStr(dong, Chr(34)) Then
                        dong = Replace(dong, Chr(34), " ")
                        GoTo 90
                    End If
82:                 If InStr(dong, ",") Then
                        ' Commas become spaces too, so comma-separated fields split like spaced
                        ' ones.
                        dong = Replace(dong, ",", " ")
                        GoTo 82
                    End If
                    dong = Trim(dong)
                    thisLine = dong
                    TachXau(thisLine)
                    ' If the first data line is already END SLOPE, the block adds no rows and the
                    ' outer loop resumes reading.
                    If dong <> "END SLOPE" Then
                        TenDH = MangXau(1)
                        ' When field 1 names the same point as Tentram, the literal "*00.0000" is
                        ' written instead.
                        If Tentram = TenDH Then
                            TenDH = "*" & "0" & "0" & "." & "0000"
                        End If
                        ndo = ndo + 1
                        ' RowCount is kept one past the filled rows, so a spare row stays after
                        ' the last one each time.
                        Bangdiemdo.RowCount = ndo + 1
                        Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                        Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                        Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Tentram
                        Bangdiemdo.Rows(ndo - 1).Cells(2).Value = TenDH
                        ' Field 3 is shown with at least two integer digits: 5.5 becomes
                        ' "05.5000".
                        Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Val(MangXau(3)), "00.0000")
                        Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Cmay, "0.000")
                        Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                    Else
                        Continue Do
                    End If
                    ' This line gets no first Trim; the Trim after the replacements covers it.
                    dong = LineInput(1)
86:                 If InStr(dong, vbTab) Then
                        dong = Replace(dong, vbTab, " ")
                        GoTo 86
                    End If
91:                 If InStr(dong, Chr(34)) Then
                        dong = Replace(dong, Chr(34), " ")
                        GoTo 91
                    End If
92:                 If InStr(dong, ",") Then
                        dong = Replace(dong, ",", " ")
                        GoTo 92
                    End If
                    dong = Trim(dong)
                    ' A SETUP block ends with a line that trims to exactly END SLOPE, or at the
                    ' end of the file. Target rows put field 5 in column 1 and fields 3, 4 and 6
                    ' in columns 2 to 4.
                    Do Until dong = "END SLOPE"
                        thisLine = dong
                        TachXau(thisLine)
                        Tendiem = MangXau(1)
                        Kcach = Val(MangXau(5))
                        Gbang = Val(MangXau(3))
                        Gdung = Val(MangXau(4))
                        Ctieu = Val(MangXau(6))
                        ndo = ndo + 1
                        Bangdiemdo.RowCount = ndo + 1
                        Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                        Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                        Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach, "0.000")
                        Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang, "00.0000")
                        Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung, "00.0000")
                        Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                        Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem

                        ' A block cut off by the end of the file stops here instead of reading
                        ' past it.
                        If EOF(1) Then Exit Do
                        dong = LineInput(1)
                        dong = Trim(dong)
83:                     If InStr(dong, vbTab) Then
                            dong = Replace(dong, vbTab, " ")
                            GoTo 83
                        End If
93:                     If InStr(dong, Chr(34)) Then
                            dong = Replace(dong, Chr(34), " ")
                            GoTo 93
                        End If
94:                     If InStr(dong, ",") Then
                            dong = Replace(dong, ",", " ")
                            GoTo 94
                        End If
                        dong = Trim(dong)
                    Loop
                End If
            Loop
            Finally
                FileClose(1)
            End Try
        End Sub

        ''' <summary>
        ''' Clearing FileName before ShowDialog means Cancel leaves it empty, so no import runs; the
        ''' dialog result itself is not checked.
        ''' </summary>
        Private Sub mnuLeicaIDX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuLeicaIDX.Click
            With dlgCommonDialogOpen
                .Title = "Mở tệp số liệu đo toàn đạc Leica *.idx"
                .Filter = "Tệp số liệu (*.IDX)|*.IDX|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
                .FilterIndex = 1
                .FileName = ""
                .ShowDialog()
            End With
            If dlgCommonDialogOpen.FileName <> "" Then
                OpenFileIDX(dlgCommonDialogOpen.FileName)
            End If
        End Sub

        ''' <summary>
        ''' Sorts lines by their first two characters: MP or RE lines go to BangDiemgoc with their
        ''' own counter ndiem, ST lines become TRAM rows in Bangdiemdo, and SS lines become target
        ''' rows there. The three tests are separate Ifs, but the prefixes differ, so a line takes
        ''' at most one branch.
        ''' </summary>
        Public Sub OpenFileRAW(ByVal FileName As String)
            ' Both readers use file number 1, so neither can run while that number is open.
            FileOpen(1, FileName, Microsoft.VisualBasic.OpenMode.Input)
            Try
            mruList.AddItem(FileName)

            ndo = 0
            ndiem = 0
            Do Until EOF(1)
                dong = LineInput(1)
                dong = Trim(dong)
                If gLeft(dong, 2) = "MP" Or gLeft(dong, 2) = "RE" Then
1:                  If InStr(dong, ",") Then
                        dong = Replace(dong, ",", " ")
                        GoTo 1
                    End If
                    ' Splitting on single spaces keeps empty fields in place:
                    ' "MP,A1,,100.0,200.0,10.0,X" becomes "MP A1  100.0 200.0 10.0 X", whose index
                    ' 3 is 100.0.
                    MangXau = Split(dong, " ")
                    ndiem = ndiem + 1
                    BangDiemgoc.RowCount = ndiem + 1
                    BangDiemgoc.Rows(ndiem - 1).HeaderCell.Value = CStr(ndiem)
                    BangDiemgoc.Rows(ndiem - 1).Cells(0).Value = MangXau(1)
                    BangDiemgoc.Rows(ndiem - 1).Cells(1).Value = Format(Val(MangXau(3)), "0.000")
                    BangDiemgoc.Rows(ndiem - 1).Cells(2).Value = Format(Val(MangXau(4)), "0.000")
                    BangDiemgoc.Rows(ndiem - 1).Cells(3).Value = Format(Val(MangXau(5)), "0.000")
                    ' Field 6 is stored as text without formatting.
                    BangDiemgoc.Rows(ndiem - 1).Cells(4).Value = MangXau(6)
                End If
                If gLeft(dong, 2) = "ST" Then
2:                  If InStr(dong, ",") Then
                        dong = Replace(dong, ",", " ")
                        GoTo 2
                    End If
                    ' Unlike the MP branch, double spaces are collapsed once, so an empty field
                    ' moves later fields left: "ST,A,,B" becomes "ST A B", putting B at index 2,
                    ' not 3. Three spaces in a row leave two.
                    dong = Replace(dong, "  ", " ")
                    MangXau = Split(dong, " ")
                    ndo = ndo + 1
                    Bangdiemdo.RowCount = ndo + 1
                    Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Bangdiemdo.Rows(ndo - 1).Cells(0).Value = "TRAM"
                    Bangdiemdo.Rows(ndo - 1).Cells(1).Value = MangXau(1)
                    Bangdiemdo.Rows(ndo - 1).Cells(2).Value = MangXau(2)
                    ' Fields 5 and 3 go in as raw text, and column 5 is not set, unlike the TRAM
                    ' rows of an IDX import.
                    Bangdiemdo.Rows(ndo - 1).Cells(3).Value = MangXau(5)
                    Bangdiemdo.Rows(ndo - 1).Cells(4).Value = MangXau(3)
                End If
                If gLeft(dong, 2) = "SS" Then
3:                  If InStr(dong, ",") Then
                        dong = Replace(dong, ",", " ")
                        GoTo 3
                    End If
                    TachXau(dong)
                    Tendiem = MangXau(1)
                    Kcach = Val(MangXau(3))
                    Gbang = Val(MangXau(4))
                    Gdung = Val(MangXau(5))
                    ' Fields 3, 4, 5 and 2 fill columns 1 to 4, where IDX target rows use fields
                    ' 5, 3, 4 and 6.
                    Ctieu = Val(MangXau(2))
                    ' Madiem is taken only when TachXau yields exactly eight fields (indexes 0 to
                    ' 7); fewer or more leave it empty. The value stays in the shared field after
                    ' the import.
                    If UBound(MangXau) = 7 Then
                        Madiem = MangXau(7)
                    Else
                        Madiem = ""
                    End If
                    ndo = ndo + 1
                    Bangdiemdo.RowCount = ndo + 1
                    Bangdiemdo.Rows(ndo - 1).HeaderCell.Value = CStr(ndo)
                    Bangdiemdo.Rows(ndo - 1).Cells(0).Value = Tendiem
                    Bangdiemdo.Rows(ndo - 1).Cells(1).Value = Format(Kcach, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(2).Value = Format(Gbang, "00.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(3).Value = Format(Gdung, "00.0000")
                    Bangdiemdo.Rows(ndo - 1).Cells(4).Value = Format(Ctieu, "0.000")
                    Bangdiemdo.Rows(ndo - 1).Cells(5).Value = Madiem
                End If
            Loop
            Finally
                FileClose(1)
            End Try
        End Sub

        Private Sub mnuNikonRAW_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNikonRAW.Click
            With dlgCommonDialogOpen
                .Title = "Mở tệp số liệu đo máy toàn đạc Nikon *.raw"
                .Filter = "Tệp số liệu (*.RAW)|*.RAW|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
                .FilterIndex = 1
                .FileName = ""
                .ShowDialog()
            End With
            ' As with the IDX menu, Cancel leaves FileName empty and nothing is imported.
            If dlgCommonDialogOpen.FileName <> "" Then
                OpenFileRAW(dlgCommonDialogOpen.FileName)
            End If
        End Sub
#End Region
    End Class
