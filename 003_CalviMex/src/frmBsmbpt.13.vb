' Computes pre-adjustment results for a survey network and writes them as an RTF report to
' Khailuoc.doc, then offers to show it in frmDocument. The click handler first sizes the
' observation arrays. It can then print a table of edge lengths with their two corrections. Next
' it searches the angle list for closed triangles and stores each one once with its misclosure in
' arc seconds. From those misclosures it prints a table and an angle error estimate. The report is
' written in one pass on file number 3, and the file is closed before it is loaded.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmBsmbpt
    Inherits System.Windows.Forms.Form
    Private Structure Point
        Dim Ten As String
        Dim X, Y As Double
        Dim ma As Short
    End Structure
    Private Structure Distance
        Dim id As Short
        Dim ic As Short
        Dim s As Double
    End Structure
    Private Structure Angle
        Dim it As Short
        Dim ig As Short
        Dim ip As Short
        Dim rad As Double
    End Structure
    Private Structure Azimuth
        Dim id As Short
        Dim ic As Short
        Dim rad As Double
    End Structure
    Private Structure Shape
        Dim id As Short
        Dim ic As Short
        Dim ma As Short
    End Structure
    ''' <summary>
    ''' Dinh1 to Dinh3 index the three corner points, which are printed through diem(...).Ten. W
    ''' holds the triangle's angle sum minus 180 degrees, in arc seconds.
    ''' </summary>
    Private Structure Triangle
        Dim Dinh1 As Short
        Dim Dinh2 As Short
        Dim Dinh3 As Short
        Dim W As Double
    End Structure

    Private Sub tbKhephinh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbKhephinh.Click
        Dim dem, tg As Short
        Dim dinh_g, dinh_p, dinh_t As Short
        Dim S11 As Double
        Dim g As Short, cx_do As Double

        ' TÝnh vµ ®a ra kÕt qu¶
        Soluong()
        ' The arrays are resized from ngoc, ncanh and npvi, so those counts must be current here.
        ' ReDim without Preserve discards whatever the arrays held before.
        ReDim goc(ngoc), canh(ncanh), pvi(npvi + 1)
        DocTriDo()

        ' Triangles are stored from index 1, and g is their count. Index 0 is never used.
        Dim gi(1) As Triangle

        ' Output mode replaces any existing Khailuoc.doc. The content is RTF despite the
        ' extension, which is why it is loaded as RichText at the end.
        FileOpen(3, "Khailuoc.doc", OpenMode.Output)
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\header \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }{\f0\fs24 KÕt qu¶ tÝnh kh¸i l­îc l­íi tr­íc b×nh sai")
        Print(3, "\par")

        If Check1.CheckState = 1 Then
            PrintLine(3, "\par }\pard {\f1\fs24\ul KÕt qu¶ tÝnh kh¸i l­îc c¹nh tr­íc b×nh sai")
            PrintLine(3, "\par ")
            PrintLine(3, "\par }\trowd\trgaph108\trleft")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5900")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7300")
            PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
            PrintLine(3, "\pard\qc\intbl {\f1\fs24 STT \cell \pard\qc\intbl Tªn c¹nh \par ®iÓm ®Çu - ®iÓm sau \cell ")
            PrintLine(3, "\pard\qc\intbl C¹nh ®o \par (m) \cell \pard\qc\intbl CC.Elip \par (m) \cell ")
            ' The header labels of the fourth and fifth columns depend on the chosen projection.
            ' Only these three texts write those cells and close the header row.
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(3, "\pard\qc\intbl CC.GAUSS \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell \pard\intbl \row ")
            End If
            If Trim(CboPhepchieu.Text) = "UTM 6°" Or Trim(CboPhepchieu.Text) = "UTM 3°" Then
                PrintLine(3, "\pard\qc\intbl CC.UTM \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell \pard\intbl \row ")
            End If

            PrintLine(3, "\trowd \trgaph108\trleft")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx750")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx3150")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4500")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5900")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx7300")
            PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8800")
            For i = 0 To ncanh - 1
                If i = 0 Then
                    Print(3, "\pard \qc\intbl ")
                Else
                    ' Every row after the first closes the previous row before opening its own
                    ' cells. The final row is closed after the loop.
                    Print(3, "\pard \intbl \row \pard \qc\intbl ")
                End If
                Print(3, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl " & canh(i).id & "-" & canh(i).ic & " \cell \pard\qr\intbl ")
                ' The third column is canh(i).s minus both corrections. For example, s = 1000.050,
                ' ds1 = 0.030 and ds2 = 0.012 print as 1000.008, while the last column shows
                ' 1000.050.
                Print(3, VB6.Format(canh(i).s - ds1(i) - ds2(i), "##0.000") & " \cell \pard \qr\intbl ")
                PrintLine(3, VB6.Format(ds1(i), "##0.000") & " \cell \pard\qr\intbl " & VB6.Format(ds2(i), "#0.000") & "\cell \pard\qr\intbl " & VB6.Format(canh(i).s, "##0.000") & " \cell ")
            Next i
            PrintLine(3, "\pard \intbl\row\pard ")
        End If

        ' KiÓm tra sai sè khÐp tam gi¸c
        If ngoc <> 0 Then
            g = 0
            For i = 0 To ngoc - 1
                ' jj looks for the angle at vertex goc(i).ip of the same triangle: it starts at
                ' goc(i).ig and ends at goc(i).it. It stays -1 when no such angle exists.
                jj = -1
                For j = 0 To ngoc - 1
                    If goc(j).it = goc(i).ig And goc(j).ig = goc(i).ip And goc(j).ip = goc(i).it Then
                        jj = j
                        ' Setting j to ngoc ends the loop after this pass, so the first match is
                        ' kept.
                        j = ngoc
                    End If
                Next j
                ' kk looks for the angle at vertex goc(i).it, running from goc(i).ip to goc(i).ig.
                kk = -1
                For k = 0 To ngoc - 1
                    If goc(k).it = goc(i).ip And goc(k).ig = goc(i).it And goc(k).ip = goc(i).ig Then
                        kk = k
                        k = ngoc
                    End If
                Next k
                'TÝnh sai sè khÐp trªn c¹nh 1-2
                If jj < 0 And kk >= 0 Then
                    ' Here the angle at ip is missing. It is rebuilt by adding adjacent angles
                    ' measured at station ip, from direction ig around to direction it.
                    dinh_g = goc(i).ig
                    dinh_p = goc(i).ip
                    dinh_t = goc(i).it
                    cx_do = 0
                    dem = 0
                    ' Each pass adds any angle that starts at the current direction and moves the
                    ' direction to that angle's end, until it reaches dinh_t. dem limits the walk
                    ' to ngoc + 1 passes, so an open chain still ends.
                    Do
                        dem += 1
                        For j = 0 To ngoc - 1
                            If goc(j).it = dinh_g And goc(j).ig = dinh_p And dinh_g <> dinh_t Then
                                cx_do += goc(j).rad
                                dinh_g = goc(j).ip
                            End If
                        Next j
                    Loop Until dinh_g = dinh_t Or dem > ngoc
                    ' A zero sum means no chain of angles was found, so this triangle is skipped.
                    If cx_do = 0 Then
                        GoTo khong_tam_giac_1_2
                    End If
                    For tg = 1 To g
                        ' All six vertex orderings are tested. A triangle reached from each of its
                        ' three angles is therefore stored only once.
                        If (gi(tg).Dinh1 = goc(i).it And gi(tg).Dinh2 = goc(i).ig And gi(tg).Dinh3 = goc(i).ip) Or (gi(tg).Dinh1 = goc(i).ig And gi(tg).Dinh2 = goc(i).ip And gi(tg).Dinh3 = goc(i).it) Or (gi(tg).Dinh1 = goc(i).ip And gi(tg).Dinh2 = goc(i).it And gi(tg).Dinh3 = goc(i).ig) Or (gi(tg).Dinh1 = goc(i).it And gi(tg).Dinh2 = goc(i).ip And gi(tg).Dinh3 = goc(i).ig) Or (gi(tg).Dinh1 = goc(i).ig And gi(tg).Dinh2 = goc(i).it And gi(tg).Dinh3 = goc(i).ip) Or (gi(tg).Dinh1 = goc(i).ip And gi(tg).Dinh2 = goc(i).ig And gi(tg).Dinh3 = goc(i).it) Then GoTo khong_tam_giac_1_2
                    Next tg
                    g += 1
                    ' The array grows by one slot each time, so gi(g) always exists.
                    ReDim Preserve gi(UBound(gi, 1) + 1)
                    gi(g).Dinh1 = goc(i).it
                    gi(g).Dinh2 = goc(i).ig
                    gi(g).Dinh3 = goc(i).ip
                    ' 648000 / Pi converts radians to arc seconds. For example, an angle sum of Pi
                    ' + 0.00001 rad gives a misclosure of about 2.06 seconds.
                    gi(g).W = (goc(i).rad + cx_do + goc(kk).rad - Pi) * 648000 / Pi
                    'TÝnh sai sè khÐp trªn c¹nh 1-3
khong_tam_giac_1_2:
                ElseIf jj >= 0 And kk < 0 Then
                    ' This is the mirror case, where the angle at it is missing. Angles at station
                    ' it are summed from direction ip around to direction ig, and the measured
                    ' angle jj completes the sum.
                    dinh_g = goc(i).ip
                    dinh_p = goc(i).it
                    dinh_t = goc(i).ig
                    cx_do = 0
                    dem = 0
                    Do
                        dem += 1
                        For j = 0 To ngoc - 1
                            If goc(j).it = dinh_g And goc(j).ig = dinh_p And dinh_g <> dinh_t Then
                                cx_do += goc(j).rad
                                dinh_g = goc(j).ip
                            End If
                        Next j
                    Loop Until dinh_g = dinh_t Or dem > ngoc
                    If cx_do = 0 Then
                        GoTo khong_tam_giac_2_3
                    End If
                    For tg = 1 To g
                        If (gi(tg).Dinh1 = goc(i).it And gi(tg).Dinh2 = goc(i).ig And gi(tg).Dinh3 = goc(i).ip) Or (gi(tg).Dinh1 = goc(i).ig And gi(tg).Dinh2 = goc(i).ip And gi(tg).Dinh3 = goc(i).it) Or (gi(tg).Dinh1 = goc(i).ip And gi(tg).Dinh2 = goc(i).it And gi(tg).Dinh3 = goc(i).ig) Or (gi(tg).Dinh1 = goc(i).it And gi(tg).Dinh2 = goc(i).ip And gi(tg).Dinh3 = goc(i).ig) Or (gi(tg).Dinh1 = goc(i).ig And gi(tg).Dinh2 = goc(i).it And gi(tg).Dinh3 = goc(i).ip) Or (gi(tg).Dinh1 = goc(i).ip And gi(tg).Dinh2 = goc(i).ig And gi(tg).Dinh3 = goc(i).it) Then GoTo khong_tam_giac_2_3
                    Next tg
                    g += 1
                    ReDim Preserve gi(UBound(gi, 1) + 1)
                    gi(g).Dinh1 = goc(i).it
                    gi(g).Dinh2 = goc(i).ig
                    gi(g).Dinh3 = goc(i).ip
                    gi(g).W = (goc(i).rad + cx_do + goc(jj).rad - Pi) * 648000 / Pi
                    'Sai sè khÐp 1-2 vµ 1-3
khong_tam_giac_2_3:
                ElseIf jj >= 0 And kk >= 0 Then
                    ' All three angles were measured directly, so the triangle only needs the
                    ' duplicate test before it is stored.
                    For tg = 1 To g
                        If (gi(tg).Dinh1 = goc(i).it And gi(tg).Dinh2 = goc(i).ig And gi(tg).Dinh3 = goc(i).ip) Or (gi(tg).Dinh1 = goc(i).ig And gi(tg).Dinh2 = goc(i).ip And gi(tg).Dinh3 = goc(i).it) Or (gi(tg).Dinh1 = goc(i).ip And gi(tg).Dinh2 = goc(i).it And gi(tg).Dinh3 = goc(i).ig) Or (gi(tg).Dinh1 = goc(i).it And gi(tg).Dinh2 = goc(i).ip And gi(tg).Dinh3 = goc(i).ig) Or (gi(tg).Dinh1 = goc(i).ig And gi(tg).Dinh2 = goc(i).it And gi(tg).Dinh3 = goc(i).ip) Or (gi(tg).Dinh1 = goc(i).ip And gi(tg).Dinh2 = goc(i).ig And gi(tg).Dinh3 = goc(i).it) Then GoTo tam_giac_xac_dinh
                    Next tg
                    g += 1
                    ReDim Preserve gi(UBound(gi, 1) + 1)
                    gi(g).Dinh1 = goc(i).it
                    gi(g).Dinh2 = goc(i).ig
                    gi(g).Dinh3 = goc(i).ip
                    gi(g).W = (goc(i).rad + goc(jj).rad + goc(kk).rad - Pi) * 648000 / Pi
                End If
tam_giac_xac_dinh:
            Next i

            PrintLine(3, "\par }\pard {\f1\fs24\ul KÕt qu¶ tÝnh sai sè khÐp tam gi¸c tr­íc b×nh sai")
            PrintLine(3, "\par ")
            PrintLine(3, "\par }\trowd\trgaph108\trleft-108")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4000")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5200")
            Print(3, "\pard \qc\intbl {\f1\fs24 STT \cell \ Tam gi¸c \cell \ Sai sè khÐp (" & Chr(34) & ")\cell \row ")

            Print(3, "\trowd \trgaph108\trleft-108 ")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4000")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5200")

            S11 = 0
            If g <> 0 Then
                ' Each triangle adds one table row, and its squared misclosure is summed into S11.
                For i = 1 To g
                    If i = 1 Then
                        Print(3, "\pard \qc\intbl ")
                    Else
                        Print(3, "\pard \intbl \row \pard \qc\intbl ")
                    End If
                    Print(3, VB6.Format(i, "###") & " \cell \qc\intbl ")
                    PrintLine(3, diem(gi(i).Dinh1).Ten & "  -  " & diem(gi(i).Dinh2).Ten & "  -  " & diem(gi(i).Dinh3).Ten & " \cell \qr\intbl " & VB6.Format(gi(i).W, "0.00") & " \cell ")
                    S11 = S11 + gi(i).W * gi(i).W
                Next i
                Print(3, "\pard \intbl\row\pard ")
                ' The estimate is the square root of the summed squared misclosures divided by
                ' three times the triangle count. For example, misclosures of 3 and -4 seconds
                ' give the square root of 25/6, which is about 2.04 seconds.
                S11 = Math.Sqrt(S11 / (3 * g))
                PrintLine(3, "\par }\pard {\f1\fs24 Sai sè ®o gãc tÝnh theo Ferero : w = " & VB6.Format(S11, "0.00") & "''")
                PrintLine(3, "\par ")
            End If
        End If


        Dim S1 As String = "", s2 As String = "", cp As String = ""

        Dim N As Integer = 0, x1 As Double(), h1 As String()
        ReDim x1(1), h1(1)
        ' This closes the groups still open from the header lines, so the rich text box can parse
        ' the file.
        PrintLine(3, "\par }}")

        FileClose(3)

        ' The report is loaded only after FileClose, so the file on disk is complete. sFile keeps
        ' the name that was opened.
        If MsgBox("Đã tính khái lược. Bạn có muốn xem kết quả không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = MsgBoxResult.Yes Then
            sFile = "Khailuoc.doc"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Else
            Exit Sub
        End If

    End Sub

    Private Sub Command2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command2.Click
        ' The form is closed and then disposed, so it cannot be shown again.
        Me.Close()
        Me.Dispose()
    End Sub
End Class
