' Converts plane grid coordinates of surveyed points from one transverse Mercator setting to
' another and writes the result as a report. Points come into Table1 as name, X and Y, either
' typed in or read by tbOpenFile_ButtonClick. Each side of the conversion takes its ellipsoid,
' projection, central meridian and projection-surface height from the form's controls.
' Command1_Click counts the complete rows with Soluong and copies them into diem. It turns every
' point into latitude and longitude with the old settings, then into new X and Y with the new
' settings. GhiKetQuaRaTepWordUni then writes the RTF report from diem and Table1, which is loaded
' into frmDocument and can be opened through its shell association; form-level fields, the loop
' counter i among them, carry the state between these steps.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmCDMuichieu
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One point as it passes through the conversion. Ten is its name, and X and Y start as the old
    ''' grid values and are overwritten with the new ones. b and L receive the latitude and
    ''' longitude in radians, computed between the two stages.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim X, Y, b, L As Double
    End Structure
    ''' <summary>
    ''' i is a single form-level counter used by every loop here, Soluong's included, so a method
    ''' that loops on i must not be called from inside another loop on i. nxd is the number of
    ''' complete rows at the top of Table1; Soluong sets it, and the conversion and report loops use
    ''' it as their bound.
    ''' </summary>
    Dim j, i As Short, k As Short, nxd As Short
    ''' <summary>
    ''' s holds the higher-order series terms added in the forward stage. mo holds the scale factor
    ''' of whichever stage is running: 1 for GAUSS, 0.9996 for UTM 6* and 0.9999 for UTM 3*.
    ''' </summary>
    Dim s, mo, se As Double
    Dim de, mi As Short
    ''' <summary>
    ''' aa and bb are the ellipsoid semi-axes, each raised by the projection-surface height of the
    ''' current stage. NN and MM are the prime-vertical and meridian radii of curvature at the
    ''' latitude being worked on.
    ''' </summary>
    Dim NN, aa, bb, MM As Double
    ''' <summary>
    ''' Lo is the current central meridian in radians, and L is a point's longitude difference from
    ''' it. Bo is the footpoint latitude found by iteration and Xo a meridian arc length. W is the
    ''' ratio (1 - e² sin²φ) / (1 - e²), where e² is the value kept in m.
    ''' </summary>
    Dim Lo, W, L, Xo, Bo As Double
    ''' <summary>
    ''' Sized by ReDim in Command1_Click to nxd + 1 elements; only indexes 0 to nxd - 1 are filled
    ''' and read.
    ''' </summary>
    Dim diem() As Point
    ''' <summary>Set by a report writer that cannot open its file, e.g. one still open in Word.</summary>
    Dim Coloi As Boolean
   

    ''' <summary>
    ''' Runs however the form goes away (the close box, Command2 or tbExit) and gives frmDocument
    ''' the whole window back.
    ''' </summary>
    Private Sub frmCDMuichieu_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        frmDocument.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub frmCDMuichieu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disposing here ends the form at once; the Disposed handler above then restores
        ' frmDocument.
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' These default texts must match exactly the strings that Command1_Click and the report
    ''' writers compare against: "UTM 6*", "UTM 3*" or "GAUSS".
    ''' </summary>
    Private Sub frmCDMuichieu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.CboMuichieucu.Text = "UTM 6*"
        Me.CboMuichieumoi.Text = "UTM 3*"
        Table1.Clear()
        Table1.Columns(0).HeaderCell.Value = "   Tên điểm"
        Table1.Columns(1).HeaderCell.Value = "        X ( m )   "
        Table1.Columns(2).HeaderCell.Value = "        Y ( m )   "
    End Sub

    Private Sub frmCDMuichieu_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Minimizing this form keeps it on top and maximizes frmDocument, which is how
        ' Command1_Click hands the view over to the loaded report. Any other window state returns
        ' frmDocument to normal size, so both windows show.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = FormWindowState.Normal
        End If
    End Sub

    ''' <summary>
    ''' Counts rows from the top of Table1 into nxd and stops at the first row that lacks a name, X
    ''' or Y. Rows below such a gap are never converted or reported. An empty grid leaves nxd at 0,
    ''' and the conversion loops then do nothing.
    ''' </summary>
    Private Sub Soluong()
        nxd = 0
        For i = 0 To Table1.RowCount - 1
            If Table1.Rows(i).Cells(0).Value <> Nothing And Table1.Rows(i).Cells(1).Value <> Nothing And Table1.Rows(i).Cells(2).Value <> Nothing Then
                nxd = nxd + 1
            Else
                Exit Sub
            End If
        Next
    End Sub


    ''' <summary>
    ''' Plain-text report to KQCDMuichieu.kq in the CalviMex folder under My Documents, on file
    ''' number 2. It needs nxd and diem from a finished conversion.
    ''' </summary>
    Private Sub GhiKetQuaRaTepText()
        ' From here on, any failing statement is skipped and writing goes on with the next one, so
        ' a bad value costs one line of the report rather than the whole file.
        On Error Resume Next
        Dim Tenc As String = ""
        Dim X As String = ""
        Dim y As String = ""
        Dim Xm As String = ""
        Dim ym As String = ""
        Dim x1, y1 As Double
        ' Cleared so that the test after FileOpen sees only a failure of the open itself.
        Err.Clear()
        ' Output mode creates the file or empties an existing one. The CalviMex folder is not
        ' created here; if it is missing, the open fails and the test below shows the message and
        ' sets Coloi.
        FileOpen(2, Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDMuichieu.kq", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        PrintLine(2, "                    KÕt Qu¶ ChuyÓn §æi HÖ To¹ §é")
        ' Centres the description on column 33. A 20-character text gets 33 - 10 = 23 leading
        ' spaces.
        PrintLine(2, Space(33 - Fix(Len(txtMota.Text) / 2)) + txtMota.Text)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     |  ChØ  Tiªu  Kü  ThuËt  |")
        PrintLine(2, "                     *------------------------*", vbCrLf)
        PrintLine(2, "                      1.Sè ®iÓm tÝnh chuyÓn : " & nxd)
        If OptWGS84.Checked Then PrintLine(2, "                      2.Elipsoid WGS-84 ")
        If OptKrasovski.Checked Then PrintLine(2, "                      2.Elipsoid Krasovski ")
        PrintLine(2, "                      3. Th«ng sè täa ®é cò")
        PrintLine(2, "                         Kinh tuyÕn trôc  " & txtL01.Text)
        If CboMuichieucu.Text = "UTM 3*" Then PrintLine(2, "                         PhÐp chiÕu UTM 3*")
        If CboMuichieucu.Text = "UTM 6*" Then PrintLine(2, "                         PhÐp chiÕu UTM 6*")
        If CboMuichieucu.Text = "GAUSS" Then PrintLine(2, "                         PhÐp chiÕu GAUSS ")
        PrintLine(2, "                         §é cao mÆt chiÕu  " & txtH01.Text & "(m)")
        PrintLine(2, "                      4. Th«ng sè täa ®é míi")
        PrintLine(2, "                         Kinh tuyÕn trôc  " & txtL02.Text)
        If CboMuichieumoi.Text = "UTM 3*" Then PrintLine(2, "                         PhÐp chiÕu UTM 3*")
        If CboMuichieumoi.Text = "UTM 6*" Then PrintLine(2, "                         PhÐp chiÕu UTM 6*")
        If CboMuichieumoi.Text = "GAUSS" Then PrintLine(2, "                         PhÐp chiÕu GAUSS ")
        PrintLine(2, "                         §é cao mÆt chiÕu  " & txtH02.Text & "(m)")
        PrintLine(2, "                     *=========ooOOoo=========*", vbCrLf)
        ' ProgressBar1 is moved to 70 once the header is written; this file sets it nowhere else.
        ProgressBar1.Value = 70
        PrintLine(2, "                       To¹  §é  §iÓm  TÝnh ChuyÓn ")
        PrintLine(2, "                          --------*****------- ")
        PrintLine(2, "  #======================================================================#")
        PrintLine(2, "  |  S  |  Tªn   |         To¹  §é  Cò       |        To¹  §é  Míi       |")
        PrintLine(2, "  |  T  |        |-------------o-------------|-------------o-------------|")
        PrintLine(2, "  |  T  |  §iÓm  |     X(m)    |     Y(m)    |     X(m)    |     Y(m)    |")
        PrintLine(2, "  |=====|========|=============|=============|=============|=============|")
        ' The old coordinates are read again from Table1 because Command1_Click has already
        ' replaced diem's X and Y with the new ones. Row i of the grid and diem(i) describe the
        ' same point.
        For i = 0 To nxd - 1
            x1 = Val(Table1.Rows(i).Cells(1).Value)
            y1 = Val(Table1.Rows(i).Cells(2).Value)
            ' Pads each number to 12 characters before " |". Str gives a positive number a leading
            ' space, so 2345678.5 has a Str length of 8, gets 1 space and then "2345678.500". A
            ' negative -123.4 has a Str length of 4, gets 4 spaces and then "-123.400". Both come
            ' to 12.
            If x1 > 0 Then X = Space(9 - Len(Str(Fix(x1))))
            If x1 < 0 Then X = Space(8 - Len(Str(Fix(x1))))
            If y1 > 0 Then y = Space(9 - Len(Str(Fix(y1))))
            If y1 < 0 Then y = Space(8 - Len(Str(Fix(y1))))

            If diem(i).X > 0 Then Xm = Space(9 - Len(Str(Fix(diem(i).X))))
            If diem(i).X < 0 Then Xm = Space(8 - Len(Str(Fix(diem(i).X))))
            If diem(i).Y > 0 Then ym = Space(9 - Len(Str(Fix(diem(i).Y))))
            If diem(i).Y < 0 Then ym = Space(8 - Len(Str(Fix(diem(i).Y))))
            ' Pads the row number to the 5-character column. For row 1, Str gives " 1", so 3
            ' spaces follow and " 1   " fills the column. Names are padded to 8 characters;
            ' Math.Max stops a longer name from giving a negative count, and that name then widens
            ' its cell.
            PrintLine(2, "  | " & i + 1 & Space(5 - Len(Str(i + 1))) & _
            "|" & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "|" & X & VB6.Format(x1, "#0.000") & _
            " |" & y & VB6.Format(y1, "#0.000") & " |" & Xm & VB6.Format(diem(i).X, "#0.000") & _
            " |" & ym & VB6.Format(diem(i).Y, "#0.000") & " |")
        Next
        PrintLine(2, "  *======================================================================*" & vbCrLf)
        PrintLine(2, "          ----------------------ooo0ooo------------------", vbCrLf)
        ' Day and month get a leading zero when they have one digit. Str(5) is " 5", length 2,
        ' giving "05", while Str(15) is " 15", length 3, giving "15". X and y are reused here as
        ' plain text.
        If Len(Str(Today().Day)) = 2 Then X = "0"
        If Len(Str(Today().Day)) = 3 Then X = ""
        If Len(Str(Today().Month)) = 2 Then y = "0"
        If Len(Str(Today().Month)) = 3 Then y = ""
        PrintLine(2, "                               Ngµy " & X & Today().Day & " Th¸ng " & y & Today().Month & " N¨m " & Today().Year, vbCrLf)
        ' The version printed is the application's major and minor numbers.
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".", vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
    End Sub

    ''' <summary>
    ''' RTF report whose font table names the .VnTime fonts. It is written to KQCDMuichieu.doc under
    ''' My Documents\CalviMex, on file number 5.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWord()
        ' Same error handling as the text writer: a cleared Err, a checked open, then every later
        ' failure skipped.
        On Error Resume Next
        Dim Tenc As String = ""
        Dim X As String = ""
        Dim y As String = ""
        Dim Xm As String = ""
        Dim ym As String = ""
        Dim x1, y1 As Double
        Err.Clear()
        ' GhiKetQuaRaTepWordUni writes this same path on the same file number 5, so whichever of
        ' the two runs last decides the file's content.
        FileOpen(5, Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDMuichieu.doc", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        ' Opens the outer RTF group and the font table. Page width, height and margins are in
        ' twips (1440 to the inch), so 11907 by 16840 is about 21 by 29.7 cm. The margins come to
        ' 2.5 cm left, 1.8 cm right and 2 cm top and bottom. The footer centres a PAGE field
        ' between dashes, and the outer group opened by {\rtf stays open until the last line.
        PrintLine(5, "{\rtf {\fonttbl {\f0\fswiss .VnTime;}{\f1\fswiss .VnTimeH;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -")
        ' \fs sizes are in half-points, so \fs28 is 14 pt. \f1 picks the second font in the table,
        ' and only the title uses it.
        PrintLine(5, "\par }{\b\f1\fs28                KÕt qu¶ chuyÓn ®æi mói chiÕu")
        PrintLine(5, "\par }{")
        PrintLine(5, "\par }{\b\i\f0\fs28 Tªn c«ng tr×nh :  " & txtMota.Text)
        PrintLine(5, "\par }{")
        PrintLine(5, "\par }{\b\f0\fs28 C¸c chØ tiªu kü thuËt")
        PrintLine(5, "\par }{\f0\fs28   + Sè ®iÓm tÝnh chuyÓn : " & nxd)
        If OptWGS84.Checked Then PrintLine(5, "\par   + Elipsoid WGS-84")
        If OptKrasovski.Checked Then PrintLine(5, "\par   + Elipsoid Krasovski")
        PrintLine(5, "\par}")
        ' Each table row is a \trowd definition that lists cell right edges in twips, followed by
        ' cell texts ended with \cell and a row ended with \row. This small table has edges at
        ' 2800, 4600 and 6800.
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\qc\intbl {\f0\fs28 Th«ng sè \cell \qc\intbl Täa ®é cò \cell \qc\intbl Täa ®é míi \cell \intbl \row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, "\pard \ql\intbl {\f0\fs28 Kinh tuyÕn trôc \cell \qc\intbl " & txtL01.Text & " \cell \qc\intbl " & txtL02.Text & " \cell }")
        PrintLine(5, "\pard \intbl \row \ql\intbl {\f0\fs28 §é cao mÆt chiÕu (m)\cell \qc\intbl " & txtH01.Text & " \cell \qc\intbl " & txtH02.Text & " \cell }")
        ' Print writes without a line end, so the old projection text, the cell break and the new
        ' projection text all continue the same row. Each combo must hold exactly one of the three
        ' compared strings; an unmatched new projection leaves the row without its closing \cell
        ' marks.
        PrintLine(5, "\pard \intbl \row \ql\intbl {\f0\fs28 PhÐp chiÕu \cell \qc\intbl ")
        If CboMuichieucu.Text = "UTM 3*" Then Print(5, " {\f113\insrsid3436506 UTM 3}{\f113\super\insrsid3436506 o}")
        If CboMuichieucu.Text = "UTM 6*" Then Print(5, " {\f113\insrsid3436506 UTM 6}{\f113\super\insrsid3436506 o}")
        If CboMuichieucu.Text = "GAUSS" Then Print(5, " GAUSS")
        If CboMuichieumoi.Text = "UTM 3*" Then Print(5, " \cell \qc\intbl {\f113\insrsid3436506 UTM 3}{\f113\super\insrsid3436506 o} \cell }")
        If CboMuichieumoi.Text = "UTM 6*" Then Print(5, " \cell \qc\intbl {\f113\insrsid3436506 UTM 6}{\f113\super\insrsid3436506 o} \cell }")
        If CboMuichieumoi.Text = "GAUSS" Then Print(5, " \cell \qc\intbl GAUSS \cell }")

        ' Ends the parameter table's last row and reopens a 14 pt text group.
        PrintLine(5, "\intbl \row \pard {\f0\fs28 ")
        PrintLine(5, "\par")
        PrintLine(5, "\par }{\b\f0\fs28 B¶ng to¹ ®é ®iÓm tÝnh chuyÓn")
        PrintLine(5, "\par")
        ' The heading row has four cells, and the last two are 4000 twips wide (2300 to 6300 and
        ' 6300 to 10300). Each of them therefore spans the two 2000-twip X and Y columns defined
        ' in the next row.
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, "\qc\intbl {\f0\fs28 Sè \cell \qc\intbl Tªn \cell \qc\intbl To¹ ®é cò \cell \qc\intbl To¹ ®é míi \cell \intbl\row }")
        PrintLine(5, "\trowd \trgaph100\trleft ")
        ' The subheading row has six cells with only left and right borders, so it runs on from
        ' the heading row above.
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, "\qc\intbl {\f0\fs28 TT \cell \qc\intbl ®iÓm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \intbl\row }")
        ' This definition, with borders on all four sides, is the one in force for every data row
        ' written in the loop below.
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
        For i = 0 To nxd - 1
            x1 = Val(Table1.Rows(i).Cells(1).Value)
            y1 = Val(Table1.Rows(i).Cells(2).Value)
            ' The first data row opens directly, while every later one first ends the previous row
            ' with \row. The line after the loop ends the last row, so each point yields exactly
            ' one table row.
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            ' "######0.000" keeps three decimals and at least one integer digit, so 0.5 prints as
            ' "0.500". "###" prints the 1-based row number.
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & diem(i).Ten & " \cell \qc\intbl " & VB6.Format(x1, "######0.000") & " \cell \qc\intbl " & VB6.Format(y1, "######0.000"))
            Print(5, " \cell \qc\intbl " & VB6.Format(diem(i).X, "######0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Y, "######0.000") & " \cell }")
        Next
        ' Ends the row of the last point and opens the closing text group.
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, "\par          ---------------------------------------------------------")
        If Len(Str(Today().Day)) = 2 Then X = "0"
        If Len(Str(Today().Day)) = 3 Then X = ""
        If Len(Str(Today().Month)) = 2 Then y = "0"
        If Len(Str(Today().Month)) = 3 Then y = ""
        PrintLine(5, "\par                                            Ngµy " & X & Today().Day & " Th¸ng " & y & Today().Month & " N¨m " & Today().Year)
        PrintLine(5, "\par            KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(5, "\par          ----------------------ooo0ooo -------------------------")
        ' Closes the last text group and the outer {\rtf group.
        PrintLine(5, "\par}}")
        FileClose(5)
    End Sub

    ''' <summary>
    ''' Writes the same RTF report as GhiKetQuaRaTepWord, to the same file on file number 5, but
    ''' with a Times New Roman font table and Unicode text; this is the writer Command1_Click calls.
    ''' Lines holding Vietnamese text, the txtMota description among them, go through UnicodeToRTF.
    ''' Control words, ASCII labels, numbers and point names are written as they are.
    ''' </summary>
    Private Sub GhiKetQuaRaTepWordUni()
        On Error Resume Next
        Dim Tenc As String = ""
        Dim X As String = ""
        Dim y As String = ""
        Dim Xm As String = ""
        Dim ym As String = ""
        Dim x1, y1 As Double
        Err.Clear()
        FileOpen(5, _
        Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDMuichieu.doc", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Coloi = True : Exit Sub
        ' Only font \f0 is declared here, so every \f0 run below uses Times New Roman. The page
        ' setup and the PAGE footer match the other writer.
        PrintLine(5, UnicodeToRTF("{\rtf {\fonttbl {\f0\fswiss Times New Roman;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\footer \qc -  {\field{\*\fldinst PAGE}{\fldrslt 1}}  -"))
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28                KẾT QUẢ CHUYỂN ĐỔI MÚI CHIẾU"))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\i\f0\fs28 Tên công trình :  " & txtMota.Text))
        PrintLine(5, "\par }{")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Các chỉ tiêu kỹ thuật"))
        PrintLine(5, UnicodeToRTF("\par }{\f0\fs28   + Số điểm tính chuyển : " & nxd))
        If OptWGS84.Checked Then PrintLine(5, "\par   + Elipsoid WGS-84")
        If OptKrasovski.Checked Then PrintLine(5, "\par   + Elipsoid Krasovski")
        PrintLine(5, "\par}")
        PrintLine(5, "\par\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Thông số \cell \qc\intbl Tọa độ cũ \cell \qc\intbl Tọa độ mới \cell \intbl \row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4600")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6800")
        PrintLine(5, UnicodeToRTF("\pard \ql\intbl {\f0\fs28 Kinh tuyến trục \cell \qc\intbl " & txtL01.Text & " \cell \qc\intbl " & txtL02.Text & " \cell }"))
        PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Độ cao mặt chiếu (m)\cell \qc\intbl " & txtH01.Text & " \cell \qc\intbl " & txtH02.Text & " \cell }"))
        PrintLine(5, UnicodeToRTF("\pard \intbl \row \ql\intbl {\f0\fs28 Phép chiếu \cell \qc\intbl "))
        ' As in the other writer, the old projection, the cell break and the new projection share
        ' one row, and each combo must hold one of the three compared strings.
        If CboMuichieucu.Text = "UTM 3*" Then Print(5, " {\f113\insrsid3436506 UTM 3}{\f113\super\insrsid3436506 o}")
        If CboMuichieucu.Text = "UTM 6*" Then Print(5, " {\f113\insrsid3436506 UTM 6}{\f113\super\insrsid3436506 o}")
        If CboMuichieucu.Text = "GAUSS" Then Print(5, " GAUSS")
        If CboMuichieumoi.Text = "UTM 3*" Then Print(5, " \cell \qc\intbl {\f113\insrsid3436506 UTM 3}{\f113\super\insrsid3436506 o} \cell }")
        If CboMuichieumoi.Text = "UTM 6*" Then Print(5, " \cell \qc\intbl {\f113\insrsid3436506 UTM 6}{\f113\super\insrsid3436506 o} \cell }")
        If CboMuichieumoi.Text = "GAUSS" Then Print(5, " \cell \qc\intbl GAUSS \cell }")

        PrintLine(5, "\intbl \row \pard {\f0\fs28 ")
        PrintLine(5, "\par")
        PrintLine(5, UnicodeToRTF("\par }{\b\f0\fs28 Bảng tọa độ điểm tính chuyển"))
        PrintLine(5, "\par")
        PrintLine(5, "\par }\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 Số \cell \qc\intbl Tên \cell \qc\intbl Toạ độ cũ \cell \qc\intbl Toạ độ mới \cell \intbl\row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrl\brdrs\clbrdrl\brdrs\clbrdrr\brdrs\cellx10300")
        PrintLine(5, UnicodeToRTF("\qc\intbl {\f0\fs28 TT \cell \qc\intbl điểm  \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \qc\intbl X (m) \cell \qc\intbl Y (m) \cell \intbl\row }"))
        PrintLine(5, "\trowd \trgaph100\trleft ")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx800")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx6300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8300")
        PrintLine(5, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx10300")
        ' Old coordinates come from Table1 and new ones from diem, with row i matching diem(i).
        ' The first row opens without \row and each later one closes its predecessor, so every
        ' point gets one row.
        For i = 0 To nxd - 1
            x1 = Val(Table1.Rows(i).Cells(1).Value)
            y1 = Val(Table1.Rows(i).Cells(2).Value)
            If i = 0 Then
                Print(5, "\qc\intbl {\f0\fs28 ")
            Else
                Print(5, "\intbl \row \qc\intbl {\f0\fs28 ")
            End If
            Print(5, VB6.Format(i + 1, "###") & " \cell \qc\intbl " & diem(i).Ten & " \cell \qc\intbl " & VB6.Format(x1, "######0.000") & " \cell \qc\intbl " & VB6.Format(y1, "######0.000"))
            Print(5, " \cell \qc\intbl " & VB6.Format(diem(i).X, "######0.000") & " \cell \qc\intbl " & VB6.Format(diem(i).Y, "######0.000") & " \cell }")
        Next
        PrintLine(5, "\intbl\row \pard {\f0\fs28")
        PrintLine(5, "\par          ---------------------------------------------------------")
        If Len(Str(Today().Day)) = 2 Then X = "0"
        If Len(Str(Today().Day)) = 3 Then X = ""
        If Len(Str(Today().Month)) = 2 Then y = "0"
        If Len(Str(Today().Month)) = 3 Then y = ""
        ' Uses the same zero padding as the text report, so day 5 prints as "05".
        PrintLine(5, UnicodeToRTF("\par                                            Ngày " & X & Today().Day & " tháng " & y & Today().Month & " năm " & Today().Year))
        PrintLine(5, UnicodeToRTF("\par            Kết quả được tính toán bằng phần mềm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "."))
        PrintLine(5, "\par          ----------------------ooo0ooo -------------------------")
        PrintLine(5, "\par}}")
        FileClose(5)
    End Sub

    ''' <summary>
    ''' Runs the whole conversion. Because of On Error Resume Next, any failing statement is skipped
    ''' and the next one runs.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        Dim a, b, D, E, H, m, N, O1, R, V, X, y, Z, za As Double
        ' Reset before each run, so that only a failure of this run's report writer stops the
        ' steps after it.
        Coloi = False
        Soluong()
        ' ReDim without Preserve discards the previous run's points; every field of the new
        ' elements starts at zero or Nothing.
        ReDim diem(nxd)
        For i = 0 To nxd - 1
            ' Name, X and Y are copied from the first nxd rows. Val turns a cell into a number,
            ' reading only its leading numeric part.
            diem(i).Ten = Table1.Rows(i).Cells(0).Value.ToString
            diem(i).X = Val(Table1.Rows(i).Cells(1).Value)
            diem(i).Y = Val(Table1.Rows(i).Cells(2).Value)
        Next
        ' The radio buttons pick the semi-axes, and both are raised by the old projection-surface
        ' height typed in txtH01.
        If OptWGS84.Checked Then
            aa = 6378137 + Val(txtH01.Text)
            bb = 6356752.31424783 + Val(txtH01.Text)
        End If
        If OptKrasovski.Checked Then
            aa = 6378245 + Val(txtH01.Text)
            bb = 6356863.01877305 + Val(txtH01.Text)
        End If
        ' m is the first eccentricity squared, 1 - b²/a². For WGS-84 with height 0 it is 1 -
        ' (6356752.314 / 6378137)², about 0.00669438.
        m = 1 - bb * bb / (aa * aa)
        ' Trim allows stray spaces around the combo text. A text matching none of the three leaves
        ' mo with its previous value.
        If Trim(CboMuichieucu.Text) = "GAUSS" Then mo = 1
        If Trim(CboMuichieucu.Text) = "UTM 6*" Then mo = 0.9996
        If Trim(CboMuichieucu.Text) = "UTM 3*" Then mo = 0.9999

        ' The central meridian is given as degrees, minutes and seconds, as in "105 45". After
        ' TachXau the code reads MangXau, and its upper bound tells how many of those parts are
        ' present. "105 45" gives 105 + 45/60 = 105.75°, which becomes about 1.8457 rad.
        dong = txtL01.Text
        TachXau((dong))
        If UBound(MangXau) = 0 Then Lo = Val(MangXau(0))
        If UBound(MangXau) = 1 Then Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60
        If UBound(MangXau) = 2 Then Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
        Lo = Lo * Pi / 180
        ' N to X here are the terms of the meridian arc series, each built from the one before
        ' with a factor of m. N = aa(1 - m), and each later term is 3/2, 5/4, 7/6 and 9/8 times m
        ' times the previous one. With WGS-84 and height 0, N is about 6335439.3 m.
        N = aa * (1 - m)
        O1 = 3 * m * N / 2
        R = 5 * m * O1 / 4
        V = 7 * m * R / 6
        X = 9 * m * V / 8
        ' a to H are the coefficients of the arc length from the equator to latitude φ: a·φ -
        ' b·sin2φ/2 + D·sin4φ/4 - E·sin6φ/6 + H·sin8φ/8. The forward stage below evaluates this
        ' form directly.
        a = N + O1 / 2 + 3 * R / 8 + 5 * V / 16 + 35 * X / 128
        b = O1 / 2 + R / 2 + 15 * V / 32 + 7 * X / 16
        D = R / 8 + 3 * V / 16 + 7 * X / 32
        E = V / 32 + X / 16
        H = X / 128

        ' First stage: from the old grid X and Y to latitude b and longitude L on the old
        ' ellipsoid and meridian.
        For i = 0 To nxd - 1
            ' Removes the 500000 m false easting, so Y becomes the signed distance from the
            ' central meridian: 600000 becomes 100000, and 400000 becomes -100000.
            diem(i).Y = diem(i).Y - 500000
            ' Dividing by the scale factor gives the unscaled meridian arc; X is used with no
            ' northing offset.
            Xo = diem(i).X / mo
            ' Solves the arc series for the footpoint latitude by fixed-point iteration: φ = (Xo +
            ' b·sin2φ/2 - D·sin4φ/4 + E·sin6φ/6 - H·sin8φ/8) / a. diem(i).b is still 0 from ReDim,
            ' so the first estimate is Xo / a. The loop repeats until two estimates differ by no
            ' more than 1e-14 rad.
            za = Xo / a + (b * Math.Sin(2 * diem(i).b) / 2 - D * Math.Sin(4 * diem(i).b) / 4 + E * Math.Sin(6 * diem(i).b) / 6 - H * Math.Sin(8 * diem(i).b) / 8) / a
            Do
                Z = za
                za = Xo / a + (b * Math.Sin(2 * Z) / 2 - D * Math.Sin(4 * Z) / 4 + E * Math.Sin(6 * Z) / 6 - H * Math.Sin(8 * Z) / 8) / a
            Loop Until Math.Abs(za - Z) <= 10 ^ -14
            Bo = za
            y = Math.Tan(Bo)
            ' Radii of curvature at the footpoint: NN = aa / √(1 - m·sin²Bo) and MM = (1 - m)·NN /
            ' (1 - m·sin²Bo). W then equals NN / MM, and y holds tan Bo here rather than a
            ' coordinate.
            NN = aa / Math.Sqrt(1 - m * Math.Sin(Bo) * Math.Sin(Bo))
            MM = (1 - m) * NN / (1 - m * Math.Sin(Bo) * Math.Sin(Bo))
            W = (1 - m * Math.Sin(Bo) * Math.Sin(Bo)) / (1 - m)
            ' Latitude from the footpoint, by a series in even powers of the distance Y up to Y^8,
            ' each divided by matching powers of mo·NN. At Y = 0 every term vanishes and b equals
            ' Bo.
            diem(i).b = Bo + y / (mo * MM) * (-diem(i).Y ^ 2 / (2 * mo * NN) + diem(i).Y ^ 4 / (24 * mo ^ 3 * NN ^ 3) * (-4 * W ^ 2 + 9 * W * (1 - y ^ 2) + 12 * y ^ 2) - diem(i).Y ^ 6 / (720 * mo ^ 5 * NN ^ 5) * (8 * W ^ 4 * (11 - 24 * y ^ 2) - 12 * W ^ 3 * (21 - 71 * y ^ 2) + 15 * W ^ 2 * (15 - 98 * y ^ 2 - 15 * y ^ 4) + 180 * W * (5 * y ^ 2 - 3 * y ^ 4) + 360 * y ^ 4) + diem(i).Y ^ 8 / (40320 * mo ^ 7 * NN ^ 7) * (1385 + 3633 * y ^ 2 + 4095 * y ^ 4 + 1575 * y ^ 6))
            ' Longitude as the central meridian plus a series in odd powers of Y up to Y^7,
            ' divided by cos Bo. For Y = 0 the point lies on the central meridian and L equals Lo.
            diem(i).L = Lo + (diem(i).Y / (mo * NN) - diem(i).Y ^ 3 / (6 * mo ^ 3 * NN ^ 3) * (W + 2 * y ^ 2) + diem(i).Y ^ 5 / (120 * mo ^ 5 * NN ^ 5) * (-4 * W ^ 3 * (1 - 6 * y ^ 2) + W ^ 2 * (9 - 68 * y ^ 2) + 72 * W * y ^ 2 + 24 * y ^ 4) - diem(i).Y ^ 7 / (5040 * mo ^ 7 * NN ^ 7) * (61 + 662 * y ^ 2 + 1320 * y ^ 4 + 720 * y ^ 6)) / Math.Cos(Bo)
        Next i

        ' Second stage set-up with the new height, projection and meridian. It overwrites aa, bb,
        ' m, mo, Lo and the series coefficients, so every first-stage computation must already be
        ' done.
        If OptWGS84.Checked Then
            aa = 6378137 + Val(txtH02.Text)
            bb = 6356752.31424783 + Val(txtH02.Text)
        End If
        If OptKrasovski.Checked Then
            aa = 6378245 + Val(txtH02.Text)
            bb = 6356863.01877305 + Val(txtH02.Text)
        End If
        m = 1 - bb * bb / (aa * aa)
        If Trim(CboMuichieumoi.Text) = "GAUSS" Then mo = 1
        If Trim(CboMuichieumoi.Text) = "UTM 6*" Then mo = 0.9996
        If Trim(CboMuichieumoi.Text) = "UTM 3*" Then mo = 0.9999

        dong = txtL02.Text
        TachXau((dong))
        If UBound(MangXau) = 0 Then Lo = Val(MangXau(0))
        If UBound(MangXau) = 1 Then Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60
        If UBound(MangXau) = 2 Then Lo = Val(MangXau(0)) + Val(MangXau(1)) / 60 + Val(MangXau(2)) / 3600
        Lo = Lo * Pi / 180
        N = aa * (1 - m)
        O1 = 3 * m * N / 2
        R = 5 * m * O1 / 4
        V = 7 * m * R / 6
        X = 9 * m * V / 8
        a = N + O1 / 2 + 3 * R / 8 + 5 * V / 16 + 35 * X / 128
        b = O1 / 2 + R / 2 + 15 * V / 32 + 7 * X / 16
        D = R / 8 + 3 * V / 16 + 7 * X / 32
        E = V / 32 + X / 16
        H = X / 128
        ' Forward stage: from each point's b and L to the new grid X and Y.
        For i = 0 To nxd - 1
            NN = aa / Math.Sqrt(1 - m * Math.Sin(diem(i).b) * Math.Sin(diem(i).b))
            ' Longitude difference from the new central meridian, in radians. A point at 106.5°
            ' against a meridian at 105.75° gives L = 0.75°, about 0.01309 rad.
            L = diem(i).L - Lo
            y = Math.Tan(diem(i).b)
            W = (1 - m * Math.Sin(diem(i).b) * Math.Sin(diem(i).b)) / (1 - m)
            ' Meridian arc from the equator to the point's latitude, using the new ellipsoid's
            ' coefficients.
            Xo = a * diem(i).b - b * Math.Sin(2 * diem(i).b) / 2 + D * Math.Sin(4 * diem(i).b) / 4 - E * Math.Sin(6 * diem(i).b) / 6 + H * Math.Sin(8 * diem(i).b) / 8
            ' X adds to the arc the even-power terms in L: up to L^4 on this line, and L^6 and L^8
            ' in s below. The sum is then scaled by mo.
            diem(i).X = Xo + NN * Math.Sin(diem(i).b) * Math.Cos(diem(i).b) * L * L / 2 + NN * Math.Sin(diem(i).b) * Math.Cos(diem(i).b) ^ 3 * (4 * W ^ 2 + W - y ^ 2) * L ^ 4 / 24
            s = NN * Math.Sin(diem(i).b) * (L ^ 6 / 720) * Math.Cos(diem(i).b) ^ 5 * (8 * W ^ 4 * (11 - 24 * y ^ 2) - 28 * W ^ 3 * (1 - 6 * y ^ 2) + W ^ 2 * (1 - 32 * y ^ 2) - W * 2 * y ^ 2 + y ^ 4) + _
            NN * Math.Sin(diem(i).b) * (L ^ 8 / 40320) * Math.Cos(diem(i).b) ^ 7 * (1385 - 3111 * y ^ 2 + 543 * y ^ 4 - y ^ 6)
            diem(i).X = (diem(i).X + s) * mo
            ' Y is the odd-power series in L, up to L^3 here and L^7 in s below. It is scaled by
            ' mo and shifted back by the 500000 m false easting, so a point on the new central
            ' meridian gets exactly 500000.
            diem(i).Y = NN * L * Math.Cos(diem(i).b) + NN * (L ^ 3 / 6) * Math.Cos(diem(i).b) ^ 3 * (W - y ^ 2)
            s = NN * (L ^ 5 / 120) * Math.Cos(diem(i).b) ^ 5 * (4 * W ^ 3 * (1 - 6 * y ^ 2) + W ^ 2 * (1 + 8 * y ^ 2) - 2 * W * y ^ 2 + y ^ 4) + _
            NN * (L ^ 7 / 5040) * Math.Cos(diem(i).b) ^ 7 * (61 - 479 * y ^ 2 + 179 * y ^ 4 - y ^ 6)
            diem(i).Y = (diem(i).Y + s) * mo + 500000
        Next i
        ' If the writer cannot open its file, it sets Coloi and nothing more is shown.
        GhiKetQuaRaTepWordUni()
        If Coloi Then Exit Sub
        sFile = Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDMuichieu.doc"
        ' The report is loaded straight from the file just written into frmDocument's rtfText box.
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        ' Minimizing goes through frmCDMuichieu_Resize, which maximizes frmDocument to show the
        ' loaded report.
        Me.WindowState = FormWindowState.Minimized
        If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            ' Opens the file with whatever program the shell associates with .doc files.
            Process.Start(Environment.GetFolderPath(System.Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQCDMuichieu.doc")
        End If
    End Sub

    ''' <summary>
    ''' Closes the form; the Disposed handler then maximizes frmDocument.
    ''' </summary>
    Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Dispose()
    End Sub

    ''' <summary>
    ''' Selecting the whole description on entry lets a new one be typed over it.
    ''' </summary>
    Private Sub txttenluoi_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMota.Enter
        txtMota.SelectAll()
    End Sub


    ''' <summary>
    ''' Fills txtL01 with a province's central meridian as "degrees minutes", the form
    ''' Command1_Click reads. Only an exact match of the name, diacritics included, changes the
    ''' text; otherwise txtL01 keeps its content. cboKTtrucmoi_SelectedIndexChanged holds the same
    ''' name-to-value pairs for txtL02, so a change to one table belongs in both.
    ''' </summary>
    Private Sub cboKTtruccu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKTtruccu.SelectedIndexChanged
        Select Case cboKTtruccu.Text
            Case "An Giang"
                Me.txtL01.Text = "104 45"
            Case "Bắc Giang"
                Me.txtL01.Text = "107 00"
            Case "Bắc Kạn"
                Me.txtL01.Text = "106 30"
            Case "Bạc Liêu"
                Me.txtL01.Text = "105 00"
            Case "Bắc Ninh"
                Me.txtL01.Text = "105 30"
            Case "Bến Tre"
                Me.txtL01.Text = "105 45"
            Case "Bình Định"
                Me.txtL01.Text = "108 15"
            Case "Bình Dương"
                Me.txtL01.Text = "105 45"
            Case "Bình Phước"
                Me.txtL01.Text = "106 15"
            Case "Bình Thuận"
                Me.txtL01.Text = "108 30"
            Case "Vũng Tầu"
                Me.txtL01.Text = "107 45"
            Case "Cà Mau"
                Me.txtL01.Text = "104 30"
            Case "Cần Thơ"
                Me.txtL01.Text = "105 00"
            Case "Cao Bằng"
                Me.txtL01.Text = "105 45"
            Case "Đà Nẵng"
                Me.txtL01.Text = "107 45"
            Case "Đắc Lắc"
                Me.txtL01.Text = "108 30"
            Case "Điện Biên"
                Me.txtL01.Text = "103 00"
            Case "Đồng Nai"
                Me.txtL01.Text = "107 45"
            Case "Đồng Tháp"
                Me.txtL01.Text = "105 00"
            Case "Gia Lai"
                Me.txtL01.Text = "108 30"
            Case "Hà Giang"
                Me.txtL01.Text = "105 30"
            Case "Hà Nam"
                Me.txtL01.Text = "105 00"
            Case "Hà Nội"
                Me.txtL01.Text = "105 00"
            Case "Hà Tĩnh"
                Me.txtL01.Text = "105 30"
            Case "Hải Dương"
                Me.txtL01.Text = "105 30"
            Case "Hải Phòng"
                Me.txtL01.Text = "105 45"
            Case "Hoà Bình"
                Me.txtL01.Text = "106 00"
            Case "Hưng Yên"
                Me.txtL01.Text = "105 30"
            Case "Khánh Hoà"
                Me.txtL01.Text = "108 15"
            Case "Kiên Giang"
                Me.txtL01.Text = "104 30"
            Case "Kon Tum"
                Me.txtL01.Text = "107 30"
            Case "Lai Châu"
                Me.txtL01.Text = "103 00"
            Case "Lâm Đồng"
                Me.txtL01.Text = "107 45"
            Case "Lạng Sơn"
                Me.txtL01.Text = "107 15"
            Case "Lào Cai"
                Me.txtL01.Text = "104 45"
            Case "Long An"
                Me.txtL01.Text = "105 45"
            Case "Nam Định"
                Me.txtL01.Text = "105 30"
            Case "Nghệ An"
                Me.txtL01.Text = "104 45"
            Case "Ninh Bình"
                Me.txtL01.Text = "105 00"
            Case "Ninh Thuận"
                Me.txtL01.Text = "108 15"
            Case "Phú Thọ"
                Me.txtL01.Text = "104 45"
            Case "Phú Yên"
                Me.txtL01.Text = "108 30"
            Case "Quảng Bình"
                Me.txtL01.Text = "106 00"
            Case "Quảng Nam"
                Me.txtL01.Text = "107 45"
            Case "Quảng Ngãi"
                Me.txtL01.Text = "108 00"
            Case "Quảng Ninh"
                Me.txtL01.Text = "107 45"
            Case "Quảng Trị"
                Me.txtL01.Text = "106 15"
            Case "Sóc Trăng"
                Me.txtL01.Text = "105 30"
            Case "Sơn La"
                Me.txtL01.Text = "104 00"
            Case "Tây Ninh"
                Me.txtL01.Text = "105 30"
            Case "Thái Bình"
                Me.txtL01.Text = "105 30"
            Case "Thái Nguyên"
                Me.txtL01.Text = "106 30"
            Case "Thanh Hoá"
                Me.txtL01.Text = "105 00"
            Case "Tiền Giang"
                Me.txtL01.Text = "105 45"
            Case "TP.HCM"
                Me.txtL01.Text = "105 45"
            Case "Trà Vinh"
                Me.txtL01.Text = "105 30"
            Case "TT-Huế"
                Me.txtL01.Text = "107 00"
            Case "Tuyên Quang"
                Me.txtL01.Text = "106 00"
            Case "Vĩnh Long"
                Me.txtL01.Text = "105 30"
            Case "Vĩnh Phúc"
                Me.txtL01.Text = "105 00"
            Case "Yên Bái"
                Me.txtL01.Text = "104 45"
        End Select

    End Sub

    ''' <summary>
    ''' Uses the same pairs as cboKTtruccu_SelectedIndexChanged, written to txtL02 for the new
    ''' system.
    ''' </summary>
    Private Sub cboKTtrucmoi_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboKTtrucmoi.SelectedIndexChanged
        Select Case cboKTtrucmoi.Text
            Case "An Giang"
                Me.txtL02.Text = "104 45"
            Case "Bắc Giang"
                Me.txtL02.Text = "107 00"
            Case "Bắc Kạn"
                Me.txtL02.Text = "106 30"
            Case "Bạc Liêu"
                Me.txtL02.Text = "105 00"
            Case "Bắc Ninh"
                Me.txtL02.Text = "105 30"
            Case "Bến Tre"
                Me.txtL02.Text = "105 45"
            Case "Bình Định"
                Me.txtL02.Text = "108 15"
            Case "Bình Dương"
                Me.txtL02.Text = "105 45"
            Case "Bình Phước"
                Me.txtL02.Text = "106 15"
            Case "Bình Thuận"
                Me.txtL02.Text = "108 30"
            Case "Vũng Tầu"
                Me.txtL02.Text = "107 45"
            Case "Cà Mau"
                Me.txtL02.Text = "104 30"
            Case "Cần Thơ"
                Me.txtL02.Text = "105 00"
            Case "Cao Bằng"
                Me.txtL02.Text = "105 45"
            Case "Đà Nẵng"
                Me.txtL02.Text = "107 45"
            Case "Đắc Lắc"
                Me.txtL02.Text = "108 30"
            Case "Điện Biên"
                Me.txtL02.Text = "103 00"
            Case "Đồng Nai"
                Me.txtL02.Text = "107 45"
            Case "Đồng Tháp"
                Me.txtL02.Text = "105 00"
            Case "Gia Lai"
                Me.txtL02.Text = "108 30"
            Case "Hà Giang"
                Me.txtL02.Text = "105 30"
            Case "Hà Nam"
                Me.txtL02.Text = "105 00"
            Case "Hà Nội"
                Me.txtL02.Text = "105 00"
            Case "Hà Tĩnh"
                Me.txtL02.Text = "105 30"
            Case "Hải Dương"
                Me.txtL02.Text = "105 30"
            Case "Hải Phòng"
                Me.txtL02.Text = "105 45"
            Case "Hoà Bình"
                Me.txtL02.Text = "106 00"
            Case "Hưng Yên"
                Me.txtL02.Text = "105 30"
            Case "Khánh Hoà"
                Me.txtL02.Text = "108 15"
            Case "Kiên Giang"
                Me.txtL02.Text = "104 30"
            Case "Kon Tum"
                Me.txtL02.Text = "107 30"
            Case "Lai Châu"
                Me.txtL02.Text = "103 00"
            Case "Lâm Đồng"
                Me.txtL02.Text = "107 45"
            Case "Lạng Sơn"
                Me.txtL02.Text = "107 15"
            Case "Lào Cai"
                Me.txtL02.Text = "104 45"
            Case "Long An"
                Me.txtL02.Text = "105 45"
            Case "Nam Định"
                Me.txtL02.Text = "105 30"
            Case "Nghệ An"
                Me.txtL02.Text = "104 45"
            Case "Ninh Bình"
                Me.txtL02.Text = "105 00"
            Case "Ninh Thuận"
                Me.txtL02.Text = "108 15"
            Case "Phú Thọ"
                Me.txtL02.Text = "104 45"
            Case "Phú Yên"
                Me.txtL02.Text = "108 30"
            Case "Quảng Bình"
                Me.txtL02.Text = "106 00"
            Case "Quảng Nam"
                Me.txtL02.Text = "107 45"
            Case "Quảng Ngãi"
                Me.txtL02.Text = "108 00"
            Case "Quảng Ninh"
                Me.txtL02.Text = "107 45"
            Case "Quảng Trị"
                Me.txtL02.Text = "106 15"
            Case "Sóc Trăng"
                Me.txtL02.Text = "105 30"
            Case "Sơn La"
                Me.txtL02.Text = "104 00"
            Case "Tây Ninh"
                Me.txtL02.Text = "105 30"
            Case "Thái Bình"
                Me.txtL02.Text = "105 30"
            Case "Thái Nguyên"
                Me.txtL02.Text = "106 30"
            Case "Thanh Hoá"
                Me.txtL02.Text = "105 00"
            Case "Tiền Giang"
                Me.txtL02.Text = "105 45"
            Case "TP.HCM"
                Me.txtL02.Text = "105 45"
            Case "Trà Vinh"
                Me.txtL02.Text = "105 30"
            Case "TT-Huế"
                Me.txtL02.Text = "107 00"
            Case "Tuyên Quang"
                Me.txtL02.Text = "106 00"
            Case "Vĩnh Long"
                Me.txtL02.Text = "105 30"
            Case "Vĩnh Phúc"
                Me.txtL02.Text = "105 00"
            Case "Yên Bái"
                Me.txtL02.Text = "104 45"
        End Select

    End Sub


    ''' <summary>
    ''' On Error Resume Next lets a failure of Clear pass without a message.
    ''' </summary>
    Private Sub tbNewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbNewFile.Click
        On Error Resume Next
        Table1.Clear()
    End Sub


    ''' <summary>
    ''' Reads a point file in which the first line is the description and each later line gives a
    ''' name, X and Y. Any error jumps to Err_Renamed, which closes file 1 and reports a wrong
    ''' format.
    ''' </summary>
    Private Sub tbOpenFile_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbOpenFile.ButtonClick
        On Error GoTo Err_Renamed
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu chuyển đổi BL sang XY và ngược lại"
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' FileName is emptied before the dialog, so a cancelled dialog leaves it empty and nothing
        ' is read.
        If DlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
            txtMota.Text = LineInput(1)
            dong = LineInput(1)
            TachXau(dong)
            ' The first data line must give exactly three parts in MangXau; otherwise no rows are
            ' loaded and the file is simply closed.
            If UBound(MangXau) = 2 Then
                i = 1
                ' RowCount is kept one above the rows filled, and each row header shows its
                ' 1-based number.
                Table1.RowCount = i + 1
                Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Table1.Rows(i - 1).Cells(0).Value = MangXau(0)
                Table1.Rows(i - 1).Cells(1).Value = MangXau(1)
                Table1.Rows(i - 1).Cells(2).Value = MangXau(2)
                Do While Not EOF(1)
                    dong = LineInput(1)
                    ' A blank line, like the end of the file, ends reading; any lines after it are
                    ' ignored.
                    If Trim(dong) = "" Then Exit Do
                    TachXau(dong)
                    i = i + 1
                    Table1.RowCount = i + 1
                    Table1.Rows(i - 1).HeaderCell.Value = CStr(i)
                    Table1.Rows(i - 1).Cells(0).Value = MangXau(0)
                    Table1.Rows(i - 1).Cells(1).Value = MangXau(1)
                    Table1.Rows(i - 1).Cells(2).Value = MangXau(2)
                Loop
            End If
            FileClose(1)
        End If
        Exit Sub
Err_Renamed:
        FileClose(1)
        MsgBox("Tệp số liệu nhập không đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Saves the description line and then one line per non-empty grid row.
    ''' </summary>
    Private Sub tbSaveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbSaveFile.Click
        On Error GoTo Err_Renamed
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.sl)|*.sl|Tệp số liệu (*.xy)|*.xy|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        ' FileName is cleared above, so a cancelled dialog leaves it empty and nothing is written.
        If DlgCommonDialogSave.FileName = "" Then Exit Sub
        ' File number 1 is the one the open handler also uses. Output mode creates or empties the
        ' chosen file.
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        PrintLine(1, txtMota.Text)
        For i = 0 To Table1.RowCount - 1
            ' PrintLine puts each field in its own print zone, so name, X and Y come out separated
            ' by spaces, below the description line. An empty row is left out, as the reader stops at a
            ' blank line.
            If Trim(Convert.ToString(Table1.Rows(i).Cells(0).Value) & Convert.ToString(Table1.Rows(i).Cells(1).Value) & Convert.ToString(Table1.Rows(i).Cells(2).Value)) = "" Then Continue For
            PrintLine(1, Convert.ToString(Table1.Rows(i).Cells(0).Value), Convert.ToString(Table1.Rows(i).Cells(1).Value), Convert.ToString(Table1.Rows(i).Cells(2).Value))
        Next
        FileClose(1)
        Exit Sub
' Any failure while writing lands here: file 1 is closed and the user is told the file could not
' be written.
Err_Renamed:
        FileClose(1)
        MsgBox("Không ghi được tệp số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    Private Sub tbExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbExit.Click
        Dispose()
    End Sub

    ''' <summary>
    ''' Opens help.chm from the program folder in the Windows HTML Help viewer, hh.exe.
    ''' </summary>
    Private Sub tbHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbHelp.Click
        Dim helpFile As String
        helpFile = My.Application.Info.DirectoryPath & "\help.chm"
        Process.Start("hh.exe", helpFile)
    End Sub

End Class
