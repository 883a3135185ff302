' Writes the results held in form-level arrays and counters (diem, trido, X, V, R, P, ir, nd, nxd,
' ndo, mo and the imax/max values) to a fixed-width text report in the user's Documents folder.
' The sections go in a fixed order: header counts, rows for points nxd to nd-1, rows for every
' point, rows for every observation, a summary, then a signature block. The method only reads that
' state, so it must run after those values are filled. It moves ProgressBar1 to 85, 90 and 95 as
' sections finish.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmBsdctd
    Inherits System.Windows.Forms.Form

    Private Sub VietKetQuaRaTep()
        ' Any failing statement stops writing, closes the report and shows the error to the user.
        On Error GoTo LoiGhiTep
        Dim s_He, s_Mi, ss, sss As String
        ' Blanks give the first row defined padding. If a signed value is exactly zero, neither
        ' padding branch runs, so the row reuses the previous row's padding.
        ss = ""
        sss = ""
        s_He = ""
        s_Mi = ""

        ' Output mode replaces an existing report. If the CalviMex folder does not exist, the open
        ' fails and nothing is written.
        FileOpen(2, System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQBSDCTD.KQ", OpenMode.Output)
        PrintLine(2, "                    KÕt Qña B×nh Sai L­íi §é Cao ")
        ' Centres Tenluoi near column 33. For example, a 10-character name gets 28 spaces. A name
        ' longer than 67 characters makes the count negative and jumps to the handler.
        PrintLine(2, Space(33 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     | ChØ Tiªu Kü ThuËt L­íi |")
        PrintLine(2, "                     *========================*" & vbCrLf)
        PrintLine(2, "                        1.Tæng sè ®iÓm   : " & nd)
        PrintLine(2, "                        2.Sè ®iÓm ®Þnh vÞ: " & ng)
        PrintLine(2, "                        3.Sè ®iÓm míi    : " & nxd)
        PrintLine(2, "                        4.Sè  trÞ  ®o    : " & ndo & vbCrLf)
        PrintLine(2, "                     *=========ooOOoo=========*" & vbCrLf)
        PrintLine(2, "                        §é Cao §iÓm §Þnh VÞ")
        PrintLine(2, "                        *======oooo======*")
        PrintLine(2, "                 #=====o============o=============#")
        PrintLine(2, "                 | STT |  Tªn §iÓm  |  §é Cao (m) |")
        PrintLine(2, "                 |=====o============o=============|")

        ' Row numbers restart at 1 because i + 1 - nxd is 1 when i = nxd.
        For i = nxd To nd - 1
            ' Str puts a leading space before positive numbers and "-" before negative ones. That
            ' is why there are two widths, 8 and 7, which line up the integer digits. For example,
            ' 12.3 gives 5 spaces and -12.3 gives 4 spaces before the sign.
            If diem(i).H - X(i) / 1000 > 0 Then s_He = Space(8 - Len(Str(Fix(diem(i).H - X(i) / 1000))))
            If diem(i).H - X(i) / 1000 < 0 Then s_He = Space(7 - Len(Str(Fix(diem(i).H - X(i) / 1000))))
            ' Names shorter than 8 characters are padded. Longer ones are not cut, so they shift
            ' the rest of the row to the right.
            ss = "                 | " & i + 1 - nxd & Space(5 - Len(Str(i + 1 - nxd))) & "|  " + diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & "  |" + s_He + VB6.Format(Math.Round(diem(i).H - X(i) / 1000, 4), "#0.0000#") & " |"
            PrintLine(2, ss)
        Next i

        PrintLine(2, "                 #=====o============o=============#" & vbCrLf)
        ProgressBar1.Value = 85
        PrintLine(2, "                   §é Cao C¸c §iÓm Sau B×nh Sai")
        PrintLine(2, "                      *=======ooOoo=======*")
        PrintLine(2, "      #=====o==========o====================o===============#")
        PrintLine(2, "      | STT | Tªn §iÓm |  §é Cao Sau BS (m) |    SSTP (mm)  |")
        PrintLine(2, "      |=====o==========o====================o===============|")

        For i = 0 To nd - 1
            ' The standard error is mo * Sqrt(R(i + ir(i))). If a number is wider than its column,
            ' Space gets a negative count and writing stops.
            ss = "      | " & i + 1 & Space(5 - Len(Str(i + 1))) & "| " + diem(i).Ten & Space(Math.Max(0, 8 - Len(diem(i).Ten))) & " |" + Space(11 - Len(Str(Fix(diem(i).H)))) + VB6.Format(diem(i).H, "0.0000") + "     |" + Space(8 - Len(Str(CDbl(VB6.Format(Fix(mo * Math.Sqrt(R(i + ir(i)))), "0.0"))))) & VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & "     |"
            PrintLine(2, ss)
        Next i

        PrintLine(2, "      #=====o==========o====================o===============#" & vbCrLf)
        ProgressBar1.Value = 90
        PrintLine(2, "                        TrÞ §o Sau B×nh Sai")
        PrintLine(2, "                        -------*****-------")
        PrintLine(2, "  #=====o=================o===========o========o============o========#")

        ' The two headers differ in one column label only, to match the two number formats chosen
        ' below by the same test.
        If optmet.Checked Then
            PrintLine(2, "  | STT |  Sau -- Trø¬c   | TrÞ ®o(m) | SHC(mm)| TrÞ B.Sai  |mhi'(mm)|")
        Else
            PrintLine(2, "  | STT |  Sau -- Trø¬c   | TrÞ ®o(mm)| SHC(mm)| TrÞ B.Sai  |mhi'(mm)|")
        End If

        PrintLine(2, "  |=====o=================o===========o========o============o========|")
        For i = 0 To ndo - 1
            If optmet.Checked Then
                If trido(i).hi > 0 Then s_He = Space(6 - Len(Str(Fix(trido(i).hi))))
                If trido(i).hi < 0 Then s_He = Space(5 - Len(Str(Fix(trido(i).hi))))
                ' A positive V gets an explicit "+" after the padding, and a negative V shows the
                ' "-" from Format. The integer and sign take the same width either way.
                If V(i) > 0 Then sss = Space(4 - Len(Str(Fix(V(i))))) + "+"
                If V(i) < 0 Then sss = Space(4 - Len(Str(Fix(V(i)))))
                ' This runs last, so a V that rounds to 0.00 (for example 0.003) gets a space
                ' instead of "+".
                If VB6.Format(V(i), "0.00") = 0 Then sss = Space(4 - Len(Str(Fix(V(i))))) + " "
                ' The adjusted value adds V/1000 to hi, so V is in units 1000 times smaller than
                ' hi. The same 6/5 sign-width padding is used.
                If trido(i).hi + V(i) / 1000 > 0 Then s_Mi = Space(6 - Len(Str(Fix(trido(i).hi + V(i) / 1000))))
                If trido(i).hi + V(i) / 1000 < 0 Then s_Mi = Space(5 - Len(Str(Fix(trido(i).hi + V(i) / 1000))))

                ' ds is padded on the right and dt is trimmed and right-aligned. This places both
                ' names on either side of "-" within 8 characters each.
                ss = "  | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" + trido(i).ds + Space(Math.Max(0, 8 - Len(trido(i).ds))) + "-" + Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) + RTrim(trido(i).dt) + "|" + s_He + VB6.Format(trido(i).hi, "0.0000") + " | " + sss + VB6.Format(V(i), "0.00") + "| " + s_Mi + VB6.Format(trido(i).hi + V(i) / 1000, "0.0000") + " | " + Space(4 - Len(Str(Fix(mo * Math.Sqrt(P(i)))))) + VB6.Format(mo * Math.Sqrt(P(i)), "0.00") + " |"
            Else
                ' In this mode hi is scaled by 1000 and printed with one decimal, so the padding
                ' is 9/8 instead of 6/5.
                If trido(i).hi * 1000 > 0 Then s_He = Space(9 - Len(Str(Fix(trido(i).hi * 1000))))
                If trido(i).hi * 1000 < 0 Then s_He = Space(8 - Len(Str(Fix(trido(i).hi * 1000))))
                If V(i) > 0 Then sss = Space(4 - Len(Str(Fix(V(i))))) + "+"
                If V(i) < 0 Then sss = Space(4 - Len(Str(Fix(V(i)))))
                If VB6.Format(V(i), "0.00") = 0 Then sss = Space(4 - Len(Str(Fix(V(i))))) + " "
                If trido(i).hi * 1000 + V(i) > 0 Then s_Mi = Space(9 - Len(Str(Fix(trido(i).hi * 1000 + V(i)))))
                If trido(i).hi * 1000 + V(i) < 0 Then s_Mi = Space(8 - Len(Str(Fix(trido(i).hi * 1000 + V(i)))))

                ss = "  | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" + trido(i).ds + Space(Math.Max(0, 8 - Len(trido(i).ds))) + "-" + Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) + RTrim(trido(i).dt) + "|" + s_He + VB6.Format(trido(i).hi * 1000, "0.0") + " | " + sss + VB6.Format(V(i), "0.00") + "| " + s_Mi + VB6.Format(trido(i).hi * 1000 + V(i), "0.0") + " | " + Space(4 - Len(Str(Fix(mo * Math.Sqrt(P(i)))))) + VB6.Format(mo * Math.Sqrt(P(i)), "0.00") + " |"
            End If
            PrintLine(2, ss)
        Next i

        PrintLine(2, "  #=====o=================o===========o========o============o========#" & vbCrLf)
        ProgressBar1.Value = 95
        PrintLine(2, "                       §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, "                      ---------*****---------")
        PrintLine(2, "        SSTP  träng  sè  ®¬n  vÞ  : mo = " + VB6.Format(mo, "0.00") & vbCrLf)

        PrintLine(2, "        SSTP ®é cao ®iÓm yÕu nhÊt : mH(" + RTrim(diem(imaxH).Ten) + ") = " + VB6.Format(mo * Math.Sqrt(maxH), "0.00") & "(mm)." & vbCrLf)
        PrintLine(2, "        SSTP chªnh  cao  yÕu nhÊt : m(" + RTrim(trido(imaxhij).ds) + " -  " + RTrim(trido(imaxhij).dt) + ") = " + VB6.Format(mo * Math.Sqrt(maxhij), "0.00") + " (mm)." & vbCrLf)

        PrintLine(2, "       -----------------------------------------------------" & vbCrLf)
        ' Day and month are padded to two digits. The year is printed in full.
        PrintLine(2, "                               Ngµy " & Format(Date.Today.Day, "00") & " Th¸ng " & Format(Date.Today.Month, "00") & " N¨m " & Date.Today.Year & vbCrLf)
        PrintLine(2, "        Ng­êi  thùc  hiÖn   ®o :........................" & vbCrLf)
        PrintLine(2, "        Ng­êi tÝnh to¸n ghi sæ :........................" & vbCrLf)
        ' The version is read at run time from the application's assembly as Major.Minor.
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        ' Closing before Exit Sub keeps the handler from running on success.
        FileClose(2)
        Exit Sub
' Coloi is set to True only on this path, after the message is shown and channel 2 is closed.
LoiGhiTep:
        MsgBox(Err.Description, MsgBoxStyle.Critical)
        FileClose(2)
        Coloi = True
    End Sub

End Class
