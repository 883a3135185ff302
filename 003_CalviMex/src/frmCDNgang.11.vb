' Builds a pre-adjustment report for a network of measured sides and angles, writes it as an RTF
' file, and offers to open that file in the document window. The menu handler first resizes the
' shared arrays and fills point names from the input grid, then calls DocTriDo and TimDiemMoi
' before any output is written. It can print a table of sides with their two corrections. It then
' pairs angles into closed triangles, records each triangle once with its misclosure in arc
' seconds, and prints those with a Ferrero accuracy estimate. File number 3 stays open from
' FileOpen to FileClose, so every write must fall between those two calls.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form
#Region "Kien tra dinh nghia"
    Public Sub mnuKiemtrakhep_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKiemtrakhep.Click
        Dim sa As Double
        Dim w As Short
        Dim s1() As Double
        Dim tgS As Triangle()
        Dim CT As String
        Dim o, r As Short
        Dim q1 As Short
        Dim e() As String
        Dim dinhgoc1, dinhgoc2 As String
        Dim ddid As Integer
        Soluong()
        ' ReDim without Preserve discards earlier contents, so goc, canh, pvi and diem start empty
        ' on every run and are sized from the current counts.
        ReDim goc(ngoc)
        ReDim canh(ncanh)
        ReDim pvi(npvi + 1)
        ReDim diem(sdg)
        For i = 0 To sdg - 1
            ' Each grid row up to sdg must hold a value in column 0; a Nothing cell fails at
            ' ToString.
            diem(i).Ten = Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString)
        Next i
        DocTriDo()
        TimDiemMoi()
        ReDim tgS(1)
        ' Output mode truncates any earlier Khailuoc.doc, so each run writes a fresh report.
        FileOpen(3, "Khailuoc.doc", VB.OpenMode.Output, VB.OpenAccess.Default)
        ' The page size in twips, 11907 by 16840, is A4; the header field prints the page number
        ' on each page.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} " & "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 " & "{\header \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }" & "{\f0\fs24 KÕt qu¶ tÝnh kh¸i l­îc l­íi tr­íc b×nh sai")
        Print(3, "\par")
        ' The side table is written only when Check1 is ticked; the triangle section below does
        ' not depend on it.
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            PrintLine(3, "\par }" & "\pard " & "{\f1\fs24\ul KÕt qu¶ tÝnh kh¸i l­îc c¹nh tr­íc b×nh sai")
            PrintLine(3, "\par ")
            PrintLine(3, "\par }" & "\trowd\trgaph108\trleft")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5900")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7300")
            PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
            PrintLine(3, "\pard\qc\intbl {\f1\fs24 STT \cell \pard\qc\intbl Tªn c¹nh \par ®iÓm ®Çu - ®iÓm sau \cell ")
            PrintLine(3, "\pard\qc\intbl C¹nh ®o \par (m) \cell \pard\qc\intbl CC.Elip \par (m) \cell ")

            ' The last two header cells depend on the projection chosen, so the column title names
            ' GAUSS or UTM.
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(3, "\pard\qc\intbl CC.GAUSS \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell " & "\pard\intbl \row ")
            End If
            If Trim(CboPhepchieu.Text) = "UTM 6*" Or Trim(CboPhepchieu.Text) = "UTM 3*" Then
                PrintLine(3, "\pard\qc\intbl CC.UTM \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell " & "\pard\intbl \row ")
            End If
            PrintLine(3, "\trowd \trgaph108\trleft")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx750")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx3150")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4500")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5900")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx7300")
            PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8800")
            ' Each new row first closes the previous one with \row, and the row after the loop
            ' closes the last.
            For i = 0 To ncanh - 1
                If i = 0 Then
                    Print(3, "\pard \qc\intbl ")
                Else
                    Print(3, "\pard \intbl \row \pard \qc\intbl ")
                End If
                Print(3, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl " & canh(i).dd & "-" & canh(i).dc & " \cell \pard\qr\intbl ")
                ' The first numeric column is the projected length minus both corrections, e.g. s
                ' = 1000.000, ds1 = 0.012, ds2 = -0.030 gives 1000.018.
                Print(3, VB6.Format(canh(i).s - ds1(i) - ds2(i), "##0.000") & " \cell \pard \qr\intbl ")
                PrintLine(3, VB6.Format(ds1(i), "##0.000") & " \cell \pard\qr\intbl " & VB6.Format(ds2(i), "#0.000") & "\cell \pard\qr\intbl " & VB6.Format(canh(i).s, "##0.000") & " \cell ")
            Next i
            PrintLine(3, "\pard \intbl\row\pard ")
        End If
        ' With no angles there are no triangles, so the whole misclosure section is skipped.
        If ngoc <> 0 Then
            ' w counts the triangles stored in tgS, which is filled from index 1 and leaves index
            ' 0 unused.
            w = 0
            For i = 0 To ngoc - 1
                ' Angle i sits at vertex dg, from dt to dp. jj is the angle at vertex dp, from
                ' dg to dt, and kk is the angle at vertex dt, from dp to dg. With angle i,
                ' these close the triangle dt-dg-dp.
                ' 0 is a valid angle index, so -1 marks an angle not found.
                jj = -1
                ' Setting j to ngoc ends the loop after the first match, so the lowest matching
                ' index wins.
                For j = 0 To ngoc - 1
                    If goc(j).dt = goc(i).dg And goc(j).dg = goc(i).dp And goc(j).dp = goc(i).dt Then
                        jj = j
                        j = ngoc
                    End If
                Next j
                kk = -1
                For k = 0 To ngoc - 1
                    If goc(k).dt = goc(i).dp And goc(k).dg = goc(i).dt And goc(k).dp = goc(i).dg Then
                        kk = k
                        k = ngoc
                    End If
                Next k
                o = -1
                r = -1
                ' When the angle at dp is missing as one measurement, two angles at dp may still
                ' cover it: j runs from dg to an intermediate point and k from that point to dt.
                If jj = -1 And kk <> -1 Then
                    For j = 0 To ngoc - 1
                        If goc(j).dt = goc(i).dg And goc(j).dg = goc(i).dp Then
                            For k = 0 To ngoc - 1
                                If goc(k).dt = goc(j).dp And goc(k).dg = goc(j).dg And goc(k).dp = goc(i).dt Then
                                    o = j
                                    r = k
                                    j = ngoc
                                    k = ngoc
                                End If
                            Next k
                        End If
                    Next j
                    ' Without such a pair the triangle cannot be closed this way, and control
                    ' moves on to the next case.
                    If o = -1 Or r = -1 Then
                        GoTo B15
                    End If   'Trường hợp vòng tròn lớn
                    ' A triangle is matched against every stored one in all six vertex orders, so
                    ' it is recorded only once however many of its angles lead to it.
                    For q1 = 1 To w
                        If tgS(q1).Dinh1 = goc(i).dt And tgS(q1).Dinh2 = goc(i).dg And tgS(q1).Dinh3 = goc(i).dp Or tgS(q1).Dinh1 = goc(i).dg And tgS(q1).Dinh2 = goc(i).dp And tgS(q1).Dinh3 = goc(i).dt Or tgS(q1).Dinh1 = goc(i).dp And tgS(q1).Dinh2 = goc(i).dt And tgS(q1).Dinh3 = goc(i).dg Or tgS(q1).Dinh1 = goc(i).dt And tgS(q1).Dinh2 = goc(i).dp And tgS(q1).Dinh3 = goc(i).dg Or tgS(q1).Dinh1 = goc(i).dg And tgS(q1).Dinh2 = goc(i).dt And tgS(q1).Dinh3 = goc(i).dp Or tgS(q1).Dinh1 = goc(i).dp And tgS(q1).Dinh2 = goc(i).dg And tgS(q1).Dinh3 = goc(i).dt Then GoTo B15
                    Next q1
                    w = w + 1
                    ' The array grows one slot per triangle and always keeps one slot spare beyond
                    ' w.
                    ReDim Preserve tgS(UBound(tgS) + 1)
                    tgS(w).Dinh1 = goc(i).dt
                    tgS(w).Dinh2 = goc(i).dg
                    tgS(w).Dinh3 = goc(i).dp
                    ' 648000 / Pi converts radians to arc seconds; a four-angle sum exceeding Pi
                    ' by 0.00002 rad gives a misclosure of about 4.13".
                    tgS(w).W = (goc(i).rad + goc(o).rad + goc(r).rad + goc(kk).rad - Pi) * 648000 / Pi
                End If
B15:
                o = -1
                r = -1
                ' This is the mirror case: the angle at dt is missing and is covered by j from dp
                ' to an intermediate point and k from there to dg.
                If jj <> -1 And kk = -1 Then
                    For j = 0 To ngoc - 1
                        If goc(j).dt = goc(i).dp And goc(j).dg = goc(i).dt Then
                            For k = 0 To ngoc - 1
                                If goc(k).dt = goc(j).dp And goc(k).dg = goc(j).dg And goc(k).dp = goc(i).dg Then
                                    o = j
                                    r = k
                                    j = ngoc
                                    k = ngoc
                                End If
                            Next k
                        End If
                    Next j
                    If o = -1 Or r = -1 Then
                        GoTo B20
                    End If   'Trường hợp vòng tròn lớn
                    For q1 = 1 To w
                        If tgS(q1).Dinh1 = goc(i).dt And tgS(q1).Dinh2 = goc(i).dg And tgS(q1).Dinh3 = goc(i).dp Or tgS(q1).Dinh1 = goc(i).dg And tgS(q1).Dinh2 = goc(i).dp And tgS(q1).Dinh3 = goc(i).dt Or tgS(q1).Dinh1 = goc(i).dp And tgS(q1).Dinh2 = goc(i).dt And tgS(q1).Dinh3 = goc(i).dg Or tgS(q1).Dinh1 = goc(i).dt And tgS(q1).Dinh2 = goc(i).dp And tgS(q1).Dinh3 = goc(i).dg Or tgS(q1).Dinh1 = goc(i).dg And tgS(q1).Dinh2 = goc(i).dt And tgS(q1).Dinh3 = goc(i).dp Or tgS(q1).Dinh1 = goc(i).dp And tgS(q1).Dinh2 = goc(i).dg And tgS(q1).Dinh3 = goc(i).dt Then GoTo B20
                    Next q1
                    w = w + 1
                    ReDim Preserve tgS(UBound(tgS) + 1)
                    tgS(w).Dinh1 = goc(i).dt
                    tgS(w).Dinh2 = goc(i).dg
                    tgS(w).Dinh3 = goc(i).dp
                    tgS(w).W = (goc(i).rad + goc(o).rad + goc(r).rad + goc(jj).rad - Pi) * 648000 / Pi

                End If
B20:
                ' Angle 0 never opens a fully measured triangle here, but the same triangle is
                ' still found when i reaches its angle jj or kk, whose matches include angle 0.
                If i <> 0 And jj <> -1 And kk <> -1 Then
                    For q1 = 1 To w
                        If tgS(q1).Dinh1 = goc(i).dt And tgS(q1).Dinh2 = goc(i).dg And tgS(q1).Dinh3 = goc(i).dp Or tgS(q1).Dinh1 = goc(i).dg And tgS(q1).Dinh2 = goc(i).dp And tgS(q1).Dinh3 = goc(i).dt Or tgS(q1).Dinh1 = goc(i).dp And tgS(q1).Dinh2 = goc(i).dt And tgS(q1).Dinh3 = goc(i).dg Or tgS(q1).Dinh1 = goc(i).dt And tgS(q1).Dinh2 = goc(i).dp And tgS(q1).Dinh3 = goc(i).dg Or tgS(q1).Dinh1 = goc(i).dg And tgS(q1).Dinh2 = goc(i).dt And tgS(q1).Dinh3 = goc(i).dp Or tgS(q1).Dinh1 = goc(i).dp And tgS(q1).Dinh2 = goc(i).dg And tgS(q1).Dinh3 = goc(i).dt Then GoTo B25
                    Next q1
                    w = w + 1
                    ReDim Preserve tgS(UBound(tgS) + 1)
                    tgS(w).Dinh1 = goc(i).dt
                    tgS(w).Dinh2 = goc(i).dg
                    tgS(w).Dinh3 = goc(i).dp
                    ' Three measured angles whose sum equals Pi give a misclosure of 0.
                    tgS(w).W = (goc(i).rad + goc(jj).rad + goc(kk).rad - Pi) * 648000 / Pi
                End If
B25:
            Next i
            PrintLine(3, "\par }" & "\pard " & "{\f1\fs24\ul KÕt qu¶ tÝnh sai sè khÐp tam gi¸c tr­íc b×nh sai")
            PrintLine(3, "\par ")
            PrintLine(3, "\par }" & "\trowd\trgaph108\trleft-108")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4000")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5200")
            Print(3, "\pard \qc\intbl {\f1\fs24 STT \cell \ Tam gi¸c \cell \ Sai sè khÐp ("")\cell \row ")
            Print(3, "\trowd \trgaph108\trleft-108 ")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4000")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5200")
            sa = 0#
            ' With no closed triangle the table keeps only its header and no accuracy line is
            ' printed, which also avoids dividing by zero below.
            If w <> 0 Then
                For i = 1 To w
                    If i = 1 Then
                        Print(3, "\pard \qc\intbl ")
                    Else
                        Print(3, "\pard \intbl \row \pard \qc\intbl ")
                    End If

                    Print(3, VB6.Format(i, "###") & " \cell \qc\intbl ")
                    Print(3, tgS(i).Dinh1 & "  -  " & tgS(i).Dinh2 & "  -  " & tgS(i).Dinh3 & " \cell \qr\intbl ")
                    PrintLine(3, VB6.Format(tgS(i).W, "0.00") & " \cell ")
                    sa = sa + tgS(i).W * tgS(i).W
                Next i
                Print(3, "\pard \intbl\row\pard ")
                ' Ferrero's formula divides the sum of squared misclosures by three angles per
                ' triangle; misclosures of 3" and 4" give sqrt(25 / 6) = 2.04".
                sa = Math.Sqrt(sa / (3 * w))
                PrintLine(3, "\par }" & "\pard {\f1\fs24 Sai sè ®o gãc tÝnh theo Ferero : w = " & VB6.Format(sa, "0.00") & "''")
                PrintLine(3, "\par ")
            End If
        End If
        CT = ""
        dinhgoc1 = ""
        dinhgoc2 = ""
        ddid = 0
        ReDim s1(1)
        ReDim e(1)
        For i = 0 To nd - 1
            For j = 0 To ngoc - 1
                If goc(j).dg = diem(i).Ten Then
                    CT = goc(j).dt
                    dinhgoc1 = goc(j).dg
                End If
            Next j
        Next i
        ' The braces close the open font group and the document, and the file must be closed
        ' before LoadFile can read it in full.
        PrintLine(3, "\par }}")
        FileClose(3)
        ' The report loads only on Yes, and the form title then shows the major and minor version
        ' with the file name.
        If MsgBox("Đã tính khái lược. Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            sFile = "Khailuoc.doc"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        Else
            Exit Sub
        End If
    End Sub
#End Region
End Class
