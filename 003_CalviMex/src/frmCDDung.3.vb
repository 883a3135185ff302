' Writes a fixed-layout text report of a computation to KQQTLun.kq through VB file number 2. Its
' inputs are state shared by the form: the counts nd, ng, nxd and ndo, point records in diem,
' observation records in trido, and the arrays X, V, P, R, C and ir. It must run after those
' values, mo and the imaxH and imaxhij indices have been filled, because it prints them without
' checking them. Columns are aligned with padding derived from Str lengths, so each value's sign
' and number of integer digits decide its spacing. It moves ProgressBar1 forward between tables.
Imports System.Convert
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCDDung
    Inherits System.Windows.Forms.Form
    Private Sub VietKetQuaRaTep()
        ' Any runtime error is shown, closes the report file and sets Coloi for the caller.
        On Error GoTo LoiGhiTep
        Dim s As String = ""
        Dim dong1 As String = ""
        Dim dong As String = ""
        Dim dong2 As String = ""
        ' Output mode creates the file, or empties it if it exists, at a path relative to the
        ' current directory. File number 2 stays open until one of the two FileClose calls runs.
        FileOpen(2, "KQQTLun.kq", OpenMode.Output)
        PrintLine(2, "             KÕt Qña §¸nh Gi¸ §é æn §Þnh Mèc C¬ Cë §é Cao ")
        ' Centres Tenluoi on column 33. For example, a 10-character name gets 33 - 5 = 28 spaces.
        ' A name longer than 66 characters makes the count negative, which Space rejects, so
        ' control goes to the error handler.
        PrintLine(2, Space(CInt(33 - Fix(Len(Tenluoi) / 2))) & Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     | ChØ Tiªu Kü ThuËt L" & ChrW(173) & "íi |")
        PrintLine(2, "                     *========================*" & vbCrLf)
        PrintLine(2, "                        1.Tæng sè ®iÓm   : " & CStr(nd))
        PrintLine(2, "                        2.Sè ®iÓm ®Þnh vÞ: " & CStr(ng))
        PrintLine(2, "                        3.Sè ®iÓm míi    : " & CStr(nxd))
        PrintLine(2, "                        4.Sè  trÞ  ®o    : " & CStr(ndo) & vbCrLf)
        PrintLine(2, "                     *=========ooOOoo=========*" & vbCrLf)
        PrintLine(2, "                        §é Cao §iÓm §Þnh VÞ")
        PrintLine(2, "                        *======oooo======*")
        PrintLine(2, "                 #=====o============o=============#")
        PrintLine(2, "                 | STT |  Tªn §iÓm  |  §é Cao (m) |")
        PrintLine(2, "                 |=====o============o=============|")
        ' Lists only the points from index nxd to nd - 1, numbered from 1. If nxd is not less than
        ' nd, no rows are printed.
        For i = nxd To nd - 1
            ' Str gives a positive number a leading space, and a negative number prints one
            ' character wider. For H = 5.3 the padding is 8 - Len(" 5") = 6; for H = -5.3 it is 7
            ' - Len("-5") = 5. Both rows then end at the same column. When H is exactly zero,
            ' dong1 keeps its value from the previous row.
            If diem(i).H > 0 Then dong1 = Space(8 - Len(Str(Fix(diem(i).H))))
            If diem(i).H < 0 Then dong1 = Space(7 - Len(Str(Fix(diem(i).H))))
            ' The printed height is H minus X(i)/1000, rounded to four places. Math.Max stops
            ' names longer than 8 characters from giving a negative padding.
            s = "                 | " & CStr(i + 1 - nxd) & Space(5 - Len(Str(i + 1 - nxd))) & "|  " & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "  |" & dong1 & Format(Math.Round(diem(i).H - X(i) / 1000, 4), "#0.0000#") & " |"
            PrintLine(2, s)
        Next i
        PrintLine(2, "                 #=====o============o=============#" & vbCrLf)
        Me.ProgressBar1.Value = 85
        PrintLine(2, "                   §é Cao C¸c §iÓm Sau B×nh Sai")
        PrintLine(2, "                      *=======ooOoo=======*")
        PrintLine(2, "   #=====o==========o============o=================================#")
        PrintLine(2, "   | STT | Tªn §iÓm | §é Cao (m) |§é lón(mm)| mHi(mm)|  §¸nh gi¸   |")
        PrintLine(2, "   |=====o==========o============o==========o========o=============|")
        ' Covers all nd points, unlike the first table, which starts at nxd.
        For i = 0 To (nd - 1)
            ' A negative X uses one space of prefix because its minus sign fills the second
            ' column. Values that round to zero at two decimals get the positive padding.
            If X(i) < 0 Then s = " "
            If X(i) > 0 Then s = "  "
            If Format(X(i), "0.00") = 0 Then s = "  "
            ' The text is written to the shared field mdString.dong, not the local dong, so the
            ' last row's value is still there after this method returns.
            If C(i) = 1 Then
                mdString.dong = "   æn ®Þnh   "
            Else : mdString.dong = "Kh«ng æn ®Þnh"
            End If
            ' The next-to-last column is mo * Sqrt(R(i + ir(i))), where the index into R is
            ' shifted by ir(i). Its padding comes from the integer part of the same product.
            PrintLine(2,
                     "   | " & CStr(i + 1) & Space(5 - (Len(Str(i + 1)))) &
                     "| " & diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & " |" & Space(7 - Len(Str(Fix(diem(i).H)))) & Format(diem(i).H, "0.0000") & " |" &
                     Space(5 - Len(Str(Fix(X(i))))) & s & Format(X(i), "0.00") & " |" & Space(5 - Len(Str(CDbl(Format(Fix(mo * Math.Sqrt(R(i + ir(i)))), "0.0"))))) & Format((mo * Math.Sqrt(R(i + ir(i)))), "0.00") & " |" &
                     mdString.dong & "|")
        Next i
        PrintLine(2, "   #=====o==========o============o==========o========o=============#" & vbCrLf)
        Me.ProgressBar1.Value = 90
        PrintLine(2, "                        TrÞ §o Sau B×nh Sai")
        PrintLine(2, "                        -------*****-------")
        PrintLine(2, "  #=====o=================o===========o========o============o========#")
        ' The same checkbox chooses both the header and the row layout below, so the two must
        ' change together.
        If optmet.Checked = True Then
            PrintLine(2, "  | STT |  Sau -- Trø¬c   |    hi (m) | vi(mm) | hi'=hi+vi  |mhi'(mm)|")
        Else
            PrintLine(2, "  | STT |  Sau -- Trø¬c   |   hi (mm) | vi(mm) | hi'=hi+vi  |mhi'(mm)|")
        End If
        PrintLine(2, "  |=====o=================o===========o========o============o========|")
        For i = 0 To ndo - 1
            ' In this branch hi is printed in its stored scale with four decimals, and V(i) is
            ' divided by 1000 before it is added. The other branch prints hi * 1000 with one
            ' decimal and adds V(i) directly.
            If optmet.Checked = True Then
                'hi
                If trido(i).hi > 0 Then
                    dong1 = Space(6 - Len(Str(Fix(trido(i).hi))))
                End If
                If trido(i).hi < 0 Then
                    dong1 = Space(5 - Len(Str(Fix(trido(i).hi))))
                End If
                'vi
                If V(i) > 0 Then
                    ' Positive V values get an explicit plus sign. Zero is then overwritten with a
                    ' blank in the same position, so the signs line up.
                    dong = Space(4 - Len(Str(Fix(V(i))))) & "+"
                End If
                If V(i) < 0 Then
                    dong = Space(4 - Len(Str(Fix(V(i)))))
                End If
                If Format(V(i), "0.00") = 0 Then
                    dong = Space(4 - Len(Str(Fix(V(i))))) & " "
                End If
                If trido(i).hi + V(i) / 1000 > 0 Then
                    dong2 = Space(6 - Len(Str(Fix(trido(i).hi + V(i) / 1000))))
                End If
                If trido(i).hi + V(i) / 1000 < 0 Then
                    dong2 = Space(5 - Len(Str(Fix(trido(i).hi + V(i) / 1000))))
                End If
                'mhi
                s = "  | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "|" & trido(i).ds & Space(Math.Max(0, 8 - Len(trido(i).ds))) _
                & "-" & Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) & RTrim(trido(i).dt) & "|" & dong1 & Format(trido(i).hi, "0.0000") & " | " & dong & Format(V(i), "0.00") & "| " & dong2 _
                & Format(trido(i).hi + V(i) / 1000, "0.0000") & " | " & Space(4 - Len(Str(Fix(mo * Math.Sqrt(P(i)))))) & Format(mo * Math.Sqrt(P(i)), "0.00") & " |"
            Else
                If trido(i).hi * 1000 > 0 Then
                    dong1 = Space(9 - Len(Str(Fix(trido(i).hi * 1000))))
                End If
                If trido(i).hi * 1000 < 0 Then
                    dong1 = Space(8 - Len(Str(Fix(trido(i).hi * 1000))))
                End If
                'vi
                If V(i) > 0 Then
                    dong = Space(4 - Len(Str(Fix(V(i))))) & "+"
                End If
                If V(i) < 0 Then
                    dong = Space(4 - Len(Str(Fix(V(i)))))
                End If
                If Format(V(i), "0.00") = 0 Then
                    dong = Space(4 - Len(Str(Fix(V(i))))) & " "
                End If
                If trido(i).hi * 1000 + V(i) > 0 Then
                    dong2 = Space(9 - Len(Str(Fix(trido(i).hi * 1000 + V(i)))))
                End If
                If trido(i).hi * 1000 + V(i) < 0 Then
                    dong2 = Space(8 - Len(Str(Fix(trido(i).hi * 1000 + V(i)))))
                End If
                'mhi
                s = "  | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "|" & trido(i).ds & Space(Math.Max(0, 8 - Len(trido(i).ds))) _
           & "-" & Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) & RTrim(trido(i).dt) & "|" & dong1 & Format(trido(i).hi * 1000, "0.0") & " | " & dong & Format(V(i), "0.00") & "| " & dong2 _
           & Format(trido(i).hi * 1000 + V(i), "0.0") & " | " & Space(4 - Len(Str(Fix(mo * Math.Sqrt(P(i)))))) & Format(mo * Math.Sqrt(P(i)), "0.00") & " |"
            End If
            PrintLine(2, s)
        Next
        PrintLine(2, "  #=====o=================o===========o========o============o========#" & vbCrLf)
        Me.ProgressBar1.Value = 95
        'Đánh giá độ chính xác
        PrintLine(2, "                       §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, "                      ---------*****---------")
        ' mo, maxH and maxhij are used here without any check. They must hold the results of the
        ' computation, and imaxH and imaxhij must be valid indices into diem and trido.
        PrintLine(2, "        SSTP  träng  sè  ®¬n  vÞ  : mo = " & Format(mo, "0.00") & vbCrLf)
        PrintLine(2,
                  "        SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).Ten) & ") = " & Format(mo * Math.Sqrt(maxH), "0.00") & "(mm)." & vbCrLf)
        PrintLine(2,
                  "        SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & Format(mo * Math.Sqrt(maxhij), "0.00") & " (mm)." & vbCrLf)
        PrintLine(2, "       -----------------------------------------------------" & vbCrLf)
        'Ngày tháng năm đo vẽ
        If Len(Str(DateAndTime.Day(Today))) = 2 Then
            dong1 = "0"
        End If
        If Len(Str(DateAndTime.Day(Today))) = 3 Then
            dong1 = ""
        End If
        If Len(Str(Month(Today))) = 2 Then
            dong = "0"
        End If
        If Len(Str(Month(Today))) = 3 Then
            dong = ""
        End If
        PrintLine(2, "                               Ngµy " & dong1 & CStr(DateAndTime.Day(Today)) & " Th¸ng " & dong & CStr(Month(Today)) & " N¨m " & CStr(Year(Today)) & vbCrLf)
        PrintLine(2, "        Ng" & ChrW(173) & "êi  thùc  hiÖn   ®o :........................" & vbCrLf)
        PrintLine(2, "        Ng" & ChrW(173) & "êi tÝnh to¸n ghi sæ :........................" & vbCrLf)
        ' The major and minor parts of the running assembly's version are appended to the closing
        ' line.
        PrintLine(2, "        KÕt qu¶ ®" & ChrW(173) & "îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        ' Exit Sub keeps the normal path from falling into the error handler below.
        FileClose(2)
        Exit Sub
LoiGhiTep:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi")
        Coloi = True
        FileClose(2)
    End Sub
End Class
