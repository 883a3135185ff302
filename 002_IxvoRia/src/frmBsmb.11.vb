' Writes a pre-adjustment report for a survey network as an RTF file, with an optional table of
' distances and their two corrections, a table of triangle misclosures, and the Ferrero angle
' error. The click handler first refreshes the shared counts and observation arrays through
' Soluong and DocTriDo. It then writes every section to file channel 3, which stays open from
' FileOpen until FileClose, and finally offers to open the file. The counts ngoc, ncanh and npvi
' and the arrays goc, canh, diem, ds1 and ds2 live outside this file; Soluong runs before the
' ReDim calls because they size the arrays from those counts.
Imports System.Math
Imports Autodesk.AutoCAD.Runtime
Partial Friend Class frmBsmb
    Inherits System.Windows.Forms.Form

    Private Structure Point
        Dim Ten As String
        Dim X As Double
        Dim Y As Double
        Dim ma As Short
    End Structure

    Private Structure Shape
        Dim id As Short
        Dim ic As Short
        Dim ma As Short
    End Structure

    Private Structure Angle
        Dim it As Short
        Dim ig As Short
        Dim ip As Short
        Dim rad As Double
    End Structure

    Private Structure Distance
        Dim id As Short
        Dim ic As Short
        Dim s As Double
    End Structure

    Private Structure Azimuth
        Dim id As Short
        Dim ic As Short
        Dim rad As Double
    End Structure

    ''' <summary>
    ''' Dinh1 to Dinh3 are indexes into diem, used to print the triangle's point names. W is the
    ''' triangle's angular misclosure in arc-seconds.
    ''' </summary>
    Private Structure Triangle
        Dim Dinh1 As Short
        Dim Dinh2 As Short
        Dim Dinh3 As Short
        Dim W As Double
    End Structure


    Private Sub tbKhephinh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbKhephinh.Click
        Dim l, k1, p As Short, tk As Short
        Dim TriangleInfo(1) As Triangle, so_tg As Short, AZ1, AZ2 As Double, ihv As Short
        Dim a As String, b As String, c As Short, j1 As Double, w1, w2 As Double, k2, f, g As Short
        Dim d1 As Integer, i2 As Short, i3 As Short, tri2 As String, dt17_4 As Boolean
        Dim AzOffset() As Double, Az() As String
        ' Soluong runs first because the three ReDim calls below size goc, canh and pvi from the
        ' counts it leaves behind; DocTriDo is then called on the freshly sized arrays.
        Soluong()
        ReDim goc(ngoc)
        ReDim canh(ncanh)
        ReDim pvi(npvi + 1)
        DocTriDo()
        ' The report is RTF text even though the file name ends in .doc. Every Print and PrintLine
        ' in this handler writes to channel 3, so this channel must stay open until FileClose.
        FileOpen(3, "Khailuoc.doc", OpenMode.Output)
        ' Opens the outer RTF group, declares fonts f0 and f1 used by later headings, and sets
        ' page size, margins and a page-number header; the final "\par }}" closes these groups.
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\header \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }{\f0\fs24 KÕt qu¶ tÝnh kh¸i l­îc l­íi tr­íc b×nh sai")
        Print(3, "\par")
        ' The distance table is written only when Check1 is ticked; the triangle section below
        ' does not depend on it.
        If Check1.CheckState = CheckState.Checked Then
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
            ' The last two header cells are chosen by exact match on the trimmed projection name;
            ' each \cellx value is a cell's right edge in twips.
            If Trim(CboPhepchieu.Text) = "GAUSS" Then PrintLine(3, "\pard\qc\intbl CC.GAUSS \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell \pard\intbl \row ")
            If Trim(CboPhepchieu.Text) = "UTM 6°" Or Trim(CboPhepchieu.Text) = "UTM 3°" Then PrintLine(3, "\pard\qc\intbl CC.UTM \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell \pard\intbl \row ")
            PrintLine(3, "\trowd \trgaph108\trleft")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx750")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx3150")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4500")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5900")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx7300")
            PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8800")
            For i = 0 To ncanh - 1
                ' Each row after the first starts with \row, which ends the row before it; the
                ' \row after the loop ends the final row.
                If i = 0 Then
                    Print(3, "\pard \qc\intbl ")
                Else
                    Print(3, "\pard \intbl \row \pard \qc\intbl ")
                End If
                Print(3, Format(i + 1, "###") & " \cell \pard \qc\intbl " & canh(i).id & "-" & canh(i).ic & " \cell \pard\qr\intbl ")
                ' The measured length is rebuilt by subtracting both corrections from canh(i).s,
                ' so canh(i).s is read as already including them. For example, s = 1000.150, ds1 =
                ' 0.100 and ds2 = 0.030 print 1000.020.
                Print(3, Format(canh(i).s - ds1(i) - ds2(i), "##0.000") & " \cell \pard \qr\intbl ")
                PrintLine(3, Format(ds1(i), "##0.000") & " \cell \pard\qr\intbl " & Format(ds2(i), "#0.000") & "\cell \pard\qr\intbl " & Format(canh(i).s, "##0.000") & " \cell ")
            Next i
            PrintLine(3, "\pard \intbl\row\pard ")
        End If

        'TÝnh khÐp tam gi¸c ®èi víi sè liÖu gãc
        If ngoc = 0 Then GoTo tt2
        ' tk counts the triangles found; TriangleInfo is used from index 1, so slot 0 is never
        ' filled.
        tk = 0
        For i = 0 To ngoc - 1
            ' For angle i stored as (it, ig, ip), jj finds the angle stored as (ig, ip, it) and kk
            ' finds the one stored as (ip, it, ig). These are the other two angles of the same
            ' three points. Setting j or k to ngoc ends the scan at the first match.
            jj = -1
            For j = 0 To ngoc - 1
                If goc(j).it = goc(i).ig And goc(j).ig = goc(i).ip And goc(j).ip = goc(i).it Then jj = j : j = ngoc
            Next
            kk = -1
            For k = 0 To ngoc - 1
                If goc(k).it = goc(i).ip And goc(k).ig = goc(i).it And goc(k).ip = goc(i).ig Then kk = k : k = ngoc
            Next
            ' When only the jj angle is missing, it is rebuilt below from partial angles that
            ' share its vertex.
            If jj < 0 And kk >= 0 Then
                f = goc(i).ig : g = goc(i).ip
                i3 = goc(i).it : w1 = 0 : c = 0
                ' Each pass adds any angle whose it equals f and whose ig equals g, then moves f
                ' to that angle's ip. Walking from goc(i).ig back to goc(i).it this way sums the
                ' partial angles. The counter c stops the loop after ngoc + 1 passes if the walk
                ' never reaches i3.
                Do
                    c = c + 1
                    For j = 0 To ngoc - 1
                        If goc(j).it = f And goc(j).ig = g And f <> i3 Then
                            w1 = w1 + goc(j).rad
                            f = goc(j).ip
                        End If
                    Next
                Loop Until f = i3 Or c > ngoc
                ' A zero sum means no partial angle was found, so no triangle is recorded.
                If w1 <> 0 Then
                    ' The six conditions compare the stored triple with every ordering of the
                    ' current one. This keeps a triangle found from any of its angles from being
                    ' listed twice.
                    For l = 1 To tk
                        If TriangleInfo(l).Dinh1 = goc(i).it And TriangleInfo(l).Dinh2 = goc(i).ig And TriangleInfo(l).Dinh3 = goc(i).ip Or TriangleInfo(l).Dinh1 = goc(i).ig And TriangleInfo(l).Dinh2 = goc(i).ip And TriangleInfo(l).Dinh3 = goc(i).it Or TriangleInfo(l).Dinh1 = goc(i).ip And TriangleInfo(l).Dinh2 = goc(i).it And TriangleInfo(l).Dinh3 = goc(i).ig Or TriangleInfo(l).Dinh1 = goc(i).it And TriangleInfo(l).Dinh2 = goc(i).ip And TriangleInfo(l).Dinh3 = goc(i).ig Or TriangleInfo(l).Dinh1 = goc(i).ig And TriangleInfo(l).Dinh2 = goc(i).it And TriangleInfo(l).Dinh3 = goc(i).ip Or TriangleInfo(l).Dinh1 = goc(i).ip And TriangleInfo(l).Dinh2 = goc(i).ig And TriangleInfo(l).Dinh3 = goc(i).it Then GoTo tt
                    Next
                    tk = tk + 1
                    ' Grows the array by one per triangle, which keeps its upper bound at tk + 1.
                    ReDim Preserve TriangleInfo(UBound(TriangleInfo) + 1)
                    TriangleInfo(tk).Dinh1 = goc(i).it
                    TriangleInfo(tk).Dinh2 = goc(i).ig
                    TriangleInfo(tk).Dinh3 = goc(i).ip
                    ' 648000 / Pi converts radians to arc-seconds. For example, three angles that
                    ' sum to Pi + 0.00001 rad give W of about 2.06".
                    TriangleInfo(tk).W = (goc(i).rad + w1 + goc(kk).rad - Pi) * 648000 / Pi
                End If
            End If
tt:
            ' This branch mirrors the one above for the case where the kk angle is missing: it
            ' sums partial angles at goc(i).it, walking from goc(i).ip back to goc(i).ig.
            If jj >= 0 And kk < 0 Then
                f = goc(i).ip : g = goc(i).it
                i3 = goc(i).ig : w2 = 0 : c = 0
                Do
                    c = c + 1
                    For j = 0 To ngoc - 1
                        If goc(j).it = f And goc(j).ig = g And f <> i3 Then
                            w2 = w2 + goc(j).rad
                            f = goc(j).ip
                        End If
                    Next
                Loop Until f = i3 Or c > ngoc
                If w2 <> 0 Then
                    For l = 1 To tk
                        If TriangleInfo(l).Dinh1 = goc(i).it And TriangleInfo(l).Dinh2 = goc(i).ig And TriangleInfo(l).Dinh3 = goc(i).ip Or TriangleInfo(l).Dinh1 = goc(i).ig And TriangleInfo(l).Dinh2 = goc(i).ip And TriangleInfo(l).Dinh3 = goc(i).it Or TriangleInfo(l).Dinh1 = goc(i).ip And TriangleInfo(l).Dinh2 = goc(i).it And TriangleInfo(l).Dinh3 = goc(i).ig Or TriangleInfo(l).Dinh1 = goc(i).it And TriangleInfo(l).Dinh2 = goc(i).ip And TriangleInfo(l).Dinh3 = goc(i).ig Or TriangleInfo(l).Dinh1 = goc(i).ig And TriangleInfo(l).Dinh2 = goc(i).it And TriangleInfo(l).Dinh3 = goc(i).ip Or TriangleInfo(l).Dinh1 = goc(i).ip And TriangleInfo(l).Dinh2 = goc(i).ig And TriangleInfo(l).Dinh3 = goc(i).it Then GoTo tt1
                    Next
                    tk = tk + 1
                    ReDim Preserve TriangleInfo(UBound(TriangleInfo) + 1)
                    TriangleInfo(tk).Dinh1 = goc(i).it
                    TriangleInfo(tk).Dinh2 = goc(i).ig
                    TriangleInfo(tk).Dinh3 = goc(i).ip
                    TriangleInfo(tk).W = (goc(i).rad + w2 + goc(jj).rad - Pi) * 648000 / Pi
                End If
            End If
tt1:
            ' When all three angles were measured directly, the misclosure is their sum minus Pi,
            ' with no partial-angle walk.
            If jj >= 0 And kk >= 0 Then
                For l = 1 To tk
                    If TriangleInfo(l).Dinh1 = goc(i).it And TriangleInfo(l).Dinh2 = goc(i).ig And TriangleInfo(l).Dinh3 = goc(i).ip Or TriangleInfo(l).Dinh1 = goc(i).ig And TriangleInfo(l).Dinh2 = goc(i).ip And TriangleInfo(l).Dinh3 = goc(i).it Or TriangleInfo(l).Dinh1 = goc(i).ip And TriangleInfo(l).Dinh2 = goc(i).it And TriangleInfo(l).Dinh3 = goc(i).ig Or TriangleInfo(l).Dinh1 = goc(i).it And TriangleInfo(l).Dinh2 = goc(i).ip And TriangleInfo(l).Dinh3 = goc(i).ig Or TriangleInfo(l).Dinh1 = goc(i).ig And TriangleInfo(l).Dinh2 = goc(i).it And TriangleInfo(l).Dinh3 = goc(i).ip Or TriangleInfo(l).Dinh1 = goc(i).ip And TriangleInfo(l).Dinh2 = goc(i).ig And TriangleInfo(l).Dinh3 = goc(i).it Then GoTo scan1
                Next
                tk = tk + 1
                ReDim Preserve TriangleInfo(UBound(TriangleInfo) + 1)
                TriangleInfo(tk).Dinh1 = goc(i).it
                TriangleInfo(tk).Dinh2 = goc(i).ig
                TriangleInfo(tk).Dinh3 = goc(i).ip
                TriangleInfo(tk).W = (goc(i).rad + goc(jj).rad + goc(kk).rad - Pi) * 648000 / Pi
            End If
scan1:
        Next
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
        ' j1 first accumulates the sum of squared misclosures and is then replaced by the Ferrero
        ' error.
        j1 = 0
        ' With no triangles found, the table keeps only its header, and the rows and the Ferrero
        ' line are skipped.
        If tk = 0 Then GoTo tt2
        For i = 1 To tk
            If i = 1 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, Format(i, "###") & " \cell \qc\intbl " & diem(TriangleInfo(i).Dinh1).Ten & "  -  " & diem(TriangleInfo(i).Dinh2).Ten & "  -  " & diem(TriangleInfo(i).Dinh3).Ten & " \cell \qr\intbl ")
            PrintLine(3, Format(TriangleInfo(i).W, "0.00") & " \cell ")
            j1 = j1 + TriangleInfo(i).W * TriangleInfo(i).W
        Next
        Print(3, "\pard \intbl\row\pard ")
        ' Ferrero's formula: sqrt of the sum of W squared over 3 times the triangle count. For
        ' example, W of 3" and -4" give sqrt(25 / 6), about 2.04".
        j1 = Math.Sqrt(j1 / (3 * tk))
        PrintLine(3, "\par }\pard {\f1\fs24 Sai sè ®o gãc tÝnh theo Ferero : w = " & Format(j1, "0.00") & "''")
        PrintLine(3, "\par ")
tt2:

        a = "" : b = "" : tri2 = "" : d1 = 0 : ReDim AzOffset(1) : ReDim Az(1)
        ' Closes the RTF groups opened by the first PrintLine; it must come before FileClose so
        ' the document is complete.
        PrintLine(3, "\par }}")

        FileClose(3)
        ' Process.Start opens the report with whatever program the system associates with the .doc
        ' extension; answering No just leaves the handler.
        If MsgBox("Đã tính khái lược. Bạn có muốn xem kết quả không?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "Thông báo") = vbYes Then sFile = "Khailuoc.doc" : Process.Start(sFile) Else Exit Sub

    End Sub

    ''' <summary>
    ''' Closes the form and then disposes it.
    ''' </summary>
    Private Sub Command2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Command2.Click
        Me.Close() : Me.Dispose()
    End Sub
End Class
