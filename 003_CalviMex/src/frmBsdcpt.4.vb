' Writes the results held in the class's shared arrays and counters to a fixed-width text report
' named KQBSDCPT.KQ in the CalviMex folder under the user's Documents, replacing any earlier copy.
' VietKetQuaRaTep writes its sections in order: a header with the counts nd, ng, nxd and ndo; a
' table of diem entries from nxd onward; a table of the first nxd diem entries with values from R;
' a table of the ndo trido entries with corrections V and values from P; and a summary built from
' mo, maxH and maxhij. All of those arrays, counts and indices must be filled before it runs, and
' it moves ProgressBar1 from 85 to 95 as it goes.
Option Explicit On
Partial Friend Class frmBsdcpt
    Inherits System.Windows.Forms.Form

#Region "Khai bao bien Toan cuc trong kinh di"
#End Region

    Private Sub VietKetQuaRaTep()
        ' Any runtime error skips only the failing statement, and the rest of the report carries
        ' on writing. A file that cannot be opened, such as one held open in another program, is
        ' shown and sets Coloi for the caller.
        On Error Resume Next
        Dim t1 As String, t2 As String, t3 As String, t4 As String
        t1 = "" : t2 = "" : t3 = "" : t4 = ""
        ' Clearing first means the check below reacts only to a failure of FileOpen, not to an
        ' error left over from earlier code.
        Err.Clear()
        ' OpenMode.Output truncates any existing report, and file number 2 stays in use until
        ' FileClose at the end.
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\" & "KQBSDCPT.KQ", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Critical) : Coloi = True : Exit Sub
        PrintLine(2, "                    KÕt Qña B×nh Sai Lø¬i §é Cao ")
        ' Centres Tenluoi around column 33, so a 10-character name gets 33 - 5 = 28 leading
        ' spaces. A name longer than 66 characters makes Space raise an error, and this line is
        ' then skipped.
        PrintLine(2, Space(33 - Fix(Len(Tenluoi) / 2)) + Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     | ChØ Tiªu Kü ThuËt Lø¬i |")
        PrintLine(2, "                     *========================*" + vbCrLf)
        PrintLine(2, "                        1.Tæng sè ®iÓm : " & nd)
        PrintLine(2, "                        2.Sè ®iÓm gèc  : " & ng)
        PrintLine(2, "                        3.Sè ®iÓm míi  : " & nxd)
        PrintLine(2, "                        4.Sè  trÞ  ®o  : " & ndo & vbCrLf)
        PrintLine(2, "                     *=========ooOOoo=========*" + vbCrLf)
        PrintLine(2, "                         §é Cao Khëi TÝnh")
        PrintLine(2, "                        *======oooo======*")
        PrintLine(2, "                 #=====o============o=============#")
        PrintLine(2, "                 | STT |  Tªn §iÓm  |  §é Cao (m) |")
        PrintLine(2, "                 |=====o============o=============|")
        ' Only entries from index nxd up to nd - 1 are listed here, numbered from 1 by subtracting
        ' nxd. The first nxd entries go to the next table.
        For i = nxd To nd - 1
            ' Str puts a leading space before a non-negative number, so the positive and negative
            ' cases use 8 and 7 to right-align in 12 characters. H = 5.2 gives " 5", 6 spaces and
            ' "5.0000", while H = -5.2 gives "-5", 5 spaces and "-5.0000". When H is exactly 0,
            ' neither test fires and t2 keeps the previous row's value.
            If diem(i).H > 0 Then t2 = Space(8 - Len(Str(Fix(diem(i).H))))
            If diem(i).H < 0 Then t2 = Space(7 - Len(Str(Fix(diem(i).H))))
            t1 = "                 | " & CStr(i + 1 - nxd) & Space(5 - Len(Str(i + 1 - nxd))) & "|  " & diem(i).ten & Space(Math.Max(0, 8 - Len(diem(i).ten))) & "  |" & t2 & Format(Math.Round(diem(i).H, 4), "#0.0000#") & " |"
            PrintLine(2, t1)
        Next i
        PrintLine(2, "                 #=====o============o=============#" + vbCrLf)
        ProgressBar1.Value = 85
        PrintLine(2, "                       §é Cao Sau B×nh Sai")
        PrintLine(2, "                      *=======ooOoo=======*")
        PrintLine(2, "      #=====o==========o====================o===============#")
        PrintLine(2, "      | STT | Tªn §iÓm |  §é Cao Sau BS (m) |    SSTP (mm)  |")
        PrintLine(2, "      |=====o==========o====================o===============|")
        For i = 0 To nxd - 1
            ' The last column is mo times the square root of R at index i + ir(i), not at index i.
            ' Its padding is worked out from the length of the integer part only.
            t1 = "      | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "| " & diem(i).ten & Space(Math.Max(0, 8 - Len(diem(i).ten))) & " |" & Space(11 - Len(Str(Fix(diem(i).H)))) & Format(diem(i).H, "0.0000") & "     |" & Space(8 - Len(Str(CDbl(Format(Fix(mo * Math.Sqrt(R(i + ir(i)))), "0.0"))))) & Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & "     |"
            PrintLine(2, t1)
        Next i
        PrintLine(2, "      #=====o==========o====================o===============#" + vbCrLf)
        ProgressBar1.Value = 90
        '=======>     Giá trị đo sau bình sai
        PrintLine(2, "                        TrÞ §o Sau B×nh Sai")
        PrintLine(2, "                        -------*****-------")
        PrintLine(2, "  #=====o=================o===========o========o============o========#")
        ' optmet.Checked sets the units of the whole table. When checked, hi is printed with four
        ' decimals and V / 1000 is added. When unchecked, hi * 1000 is printed with one decimal
        ' and V is added directly, so V is taken in thousandths of hi's unit either way.
        If optmet.Checked = True Then
            PrintLine(2, "  | STT |  Sau -- Trø¬c   | TrÞ ®o(m) | SHC(mm)| TrÞ B.Sai  |SSTP(mm)|")
        Else
            PrintLine(2, "  | STT |  Sau -- Trø¬c   | TrÞ ®o(mm)| SHC(mm)| TrÞ B.Sai  |SSTP(mm)|")
        End If
        PrintLine(2, "  |=====o=================o===========o========o============o========|")
        For i = 0 To ndo - 1
            If optmet.Checked = True Then
                If trido(i).hi > 0 Then t2 = Space(6 - Len(Str(Fix(trido(i).hi))))
                If trido(i).hi < 0 Then t2 = Space(5 - Len(Str(Fix(trido(i).hi))))
                ' t3 is a sign slot: a positive V gets "+", and a negative V gets none because
                ' Format already writes the minus. The next line overrides this when V rounds to
                ' 0.00, so V = 0.003 prints " 0.00" rather than "+0.00".
                If V(i) > 0 Then t3 = Space(4 - Len(Str(Fix(V(i))))) & "+"
                If V(i) < 0 Then t3 = Space(4 - Len(Str(Fix(V(i)))))
                If CDbl(Format(V(i), "0.00")) = 0 Then t3 = Space(4 - Len(Str(Fix(V(i))))) & " "
                ' t4 pads the adjusted value hi + V / 1000 the same way t2 pads hi. Like t2, it
                ' keeps the previous row's padding when the sum is exactly 0.
                If trido(i).hi + V(i) / 1000 > 0 Then t4 = Space(6 - Len(Str(Fix(trido(i).hi + V(i) / 1000))))
                If trido(i).hi + V(i) / 1000 < 0 Then t4 = Space(5 - Len(Str(Fix(trido(i).hi + V(i) / 1000))))
                ' The start name ds is left-aligned in 8 characters and the trimmed end name dt is
                ' right-aligned in 8. Math.Max keeps Space from getting a negative count for
                ' longer names.
                t1 = "  | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "|" & trido(i).ds & Space(Math.Max(0, 8 - Len(trido(i).ds))) & "-" & Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) & RTrim(trido(i).dt) & "|" & t2 & Format(trido(i).hi, "0.0000") & " | " & t3 & Format(V(i), "0.00") & "| " & t4 & Format(trido(i).hi + V(i) / 1000, "0.0000") & " | " & Space(4 - Len(Str(Fix(mo * Math.Sqrt(P(i)))))) & Format(mo * Math.Sqrt(P(i)), "0.00") & " |"
            Else
                ' Same alignment as the checked branch, but for values in thousandths: the widths
                ' 9 and 8 right-align a one-decimal number.
                If trido(i).hi * 1000 > 0 Then t2 = Space(9 - Len(Str(Fix(trido(i).hi * 1000))))
                If trido(i).hi * 1000 < 0 Then t2 = Space(8 - Len(Str(Fix(trido(i).hi * 1000))))
                If V(i) > 0 Then t3 = Space(4 - Len(Str(Fix(V(i))))) & "+"
                If V(i) < 0 Then t3 = Space(4 - Len(Str(Fix(V(i)))))
                If CDbl(Format(V(i), "0.00")) = 0 Then t3 = Space(4 - Len(Str(Fix(V(i))))) & " "
                If trido(i).hi * 1000 + V(i) > 0 Then t4 = Space(9 - Len(Str(Fix(trido(i).hi * 1000 + V(i)))))
                If trido(i).hi * 1000 + V(i) < 0 Then t4 = Space(8 - Len(Str(Fix(trido(i).hi * 1000 + V(i)))))
                t1 = "  | " & CStr(i + 1) & Space(5 - Len(Str(i + 1))) & "|" & trido(i).ds & Space(Math.Max(0, 8 - Len(trido(i).ds))) & "-" & Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) & RTrim(trido(i).dt) & "|" & t2 & Format(trido(i).hi * 1000, "0.0") & " | " & t3 & Format(V(i), "0.00") & "| " & t4 & Format(trido(i).hi * 1000 + V(i), "0.0") & " | " & Space(4 - Len(Str(Fix(mo * Math.Sqrt(P(i)))))) & Format(mo * Math.Sqrt(P(i)), "0.00") & " |"
            End If
            PrintLine(2, t1)
        Next i
        PrintLine(2, "  #=====o=================o===========o========o============o========#" + vbCrLf)
        ProgressBar1.Value = 95
        PrintLine(2, "                       §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, "                      ---------*****---------")
        PrintLine(2, "        SSTP  träng  sè  ®¬n  vÞ  : mo = " & Format(mo, "0.00") & vbCrLf)
        ' imaxH and imaxhij choose which diem and trido entries are named here. maxH and maxhij
        ' are scaled by mo and a square root, the same way as the table columns.
        PrintLine(2, "        SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).ten) & ") = " & Format(mo * Math.Sqrt(maxH), "0.00") & "(mm)." + vbCrLf)
        PrintLine(2, "        SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & Format(mo * Math.Sqrt(maxhij), "0.00") & " (mm)." + vbCrLf)
        PrintLine(2, "       -----------------------------------------------------" + vbCrLf)
        ' Str(Today.Day) is " 7" for day 7, which has length 2, so a "0" is added in front to
        ' print "07". Two-digit days give length 3 and no prefix, and months follow the same rule.
        If Len(Str(Today.Day)) = 2 Then t2 = "0"
        If Len(Str(Today.Day)) = 3 Then t2 = ""
        If Len(Str(Today.Month)) = 2 Then t3 = "0"
        If Len(Str(Today.Month)) = 3 Then t3 = ""
        PrintLine(2, "                               Ngµy " & t2 & Today.Day & " Th¸ng " & t3 & Today.Month & " N¨m " & Today.Year & vbCrLf)
        PrintLine(2, "        Ngõ¬i  thùc  hiÖn   ®o :........................" & vbCrLf)
        PrintLine(2, "        Ngõ¬i tÝnh to¸n ghi sæ :........................" & vbCrLf)
        ' Only the Major and Minor parts of the application's assembly version are printed.
        PrintLine(2, "        KÕt qu¶ ®ù¬c tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." + vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        ' Closing releases file number 2, so the report is written out and a later FileOpen on
        ' that number can succeed.
        FileClose(2)
    End Sub
End Class
