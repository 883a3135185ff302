' Writes a fixed-width text report one PrintLine at a time on file number 2, which the same sub
' opens and closes. VietKetQuaRaTep computes nothing itself. It reads shared form state: the
' counts nd, ng, nxd and ndo, the arrays diem, trido, V, P, R and ir, the value mo, and the
' indices and values imaxH, maxH, imaxhij and maxhij. All of these must be filled before it runs.
' The report holds a header with the counts, two point tables, an observation table with V
' applied, a summary built from the stored extremes, and a date and version footer.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class frmBsTHQTL
    Inherits System.Windows.Forms.Form
#Region "vietketquaratep"
	
	''' <summary>
	''' Writes the report to CalviMex\KQBSDCPT.KQ in My Documents and moves ProgressBar1 from 85 to
	''' 95 along the way.
	''' </summary>
	Private Sub VietKetQuaRaTep()
        ' Any error, such as a missing CalviMex folder, stops the report, closes the file and is
        ' shown in a message box.
        On Error GoTo LoiGhiTep
        
        Dim Mystring, vd, vc, So As String
        Dim iRow As Integer
        ' The padding variables start empty so the first row never concatenates Nothing; later
        ' rows reuse whatever the previous row or branch left in them.
        vd = "" : vc = "" : So = "" : Mystring = ""
        ' OpenMode.Output creates the file or truncates an existing one, so each run replaces the
        ' previous report; every write below and both FileClose calls depend on this file number
        ' 2.
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\" + "KQBSDCPT.KQ", OpenMode.Output)

        PrintLine(2, "                    KÕt Qña B×nh Sai Lø¬i §é Cao ")
        ' Centres Tenluoi on column 33 by padding with 33 minus half its length, for example a
        ' 10-character name gets 28 leading spaces.
        PrintLine(2, Space(33 - Fix(Len(Tenluoi) / 2)) + Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     | ChØ Tiªu Kü ThuËt Lø¬i |")
        PrintLine(2, "                     *========================*" & vbCrLf)
        PrintLine(2, "                        1.Tæng sè ®iÓm : " & CStr(nd))
        PrintLine(2, "                        2.Sè ®iÓm gèc  : " & CStr(ng))
        PrintLine(2, "                        3.Sè ®iÓm míi  : " & CStr(nxd))
        PrintLine(2, "                        4.Sè  trÞ  ®o  : " & CStr(ndo) & vbCrLf)
        PrintLine(2, "                     *=========ooOOoo=========*" & vbCrLf)

        PrintLine(2, "                         §é Cao Khëi TÝnh")
        PrintLine(2, "                        *======oooo======*")

        PrintLine(2, "                 #=====o============o=============#")
        PrintLine(2, "                 | STT |  Tªn §iÓm  |  §é Cao (m) |")
        PrintLine(2, "                 |=====o============o=============|")
        ' Points at indices nxd to nd-1 form this table and are renumbered from 1 by i+1-nxd;
        ' indices 0 to nxd-1 appear in the next table instead.
        For i = nxd To nd - 1
            If diem(i).H > 0 Then
                ' Str puts a leading space before a non-negative number and a minus before a
                ' negative one, so the widths 8 and 7 line up the integer part: 123.4 gives " 123"
                ' and 4 spaces, -12.3 gives "-12" and 4 spaces, both making a 12-character value.
                vd = Space((8 - Len(Str(Fix(diem(i).H)))))
            End If
            If diem(i).H < 0 Then
                vd = Space((7 - Len(Str(Fix(diem(i).H)))))
            End If
            ' The columns fit point names of at most 8 characters; a longer name is written in full.
            Mystring = "                 | " & i + 1 - nxd & Space(5 - Len(Str(i + 1 - nxd))) & _
            "|  " & diem(i).ten & Space(Math.Max(0, 8 - Len(diem(i).ten))) & "  |" & vd & _
            Format(Round(diem(i).H, 4), "#0.0000#") & " |"
            PrintLine(2, Mystring)
        Next i
        PrintLine(2, "                 #=====o============o=============#" & vbCrLf)
        'ProgressBar
        ProgressBar1.Value = 85
        PrintLine(2, "                       §é Cao Sau B×nh Sai")
        PrintLine(2, "                      *=======ooOoo=======*")
        '********************************In gia tri do cao******************

        PrintLine(2, "      #=====o==========o====================o===============#")
        PrintLine(2, "      | STT | Tªn §iÓm |  §é Cao Sau BS (m) |    SSTP (mm)  |")
        PrintLine(2, "      |=====o==========o====================o===============|")
        For i = 0 To nxd - 1
            ' The error column is mo times the square root of R at index i+ir(i), with padding
            ' sized by the integer part of that same value so the decimal points align.
            Mystring = "      | " & i + 1 & Space(5 - Len(Str(i + 1))) & _
            "| " & diem(i).ten & Space(Math.Max(0, 8 - Len(diem(i).ten))) & " |" & _
            Space(11 - Len(Str(Fix(diem(i).H)))) & _
            Format(diem(i).H, "0.0000") & "     |" & _
            Space(8 - Len(Str(CDbl(Format(Fix(mo * Sqrt(R(i + ir(i)))), "0.0"))))) & _
             Format(mo * Sqrt(R(i + ir(i))), "0.00") & "     |"
            PrintLine(2, Mystring)
        Next i
        PrintLine(2, "      #=====o==========o====================o===============#" & vbCrLf)
        ProgressBar1.Value = 90
        PrintLine(2, "                        TrÞ §o Sau B×nh Sai")
        PrintLine(2, "                        -------*****-------")
        PrintLine(2, "  #=====o=================o===========o========o============o========#")
        ' optmet.Checked selects both the header and the row layout below, printing hi as stored
        ' with 4 decimals or hi*1000 with 1 decimal.
        If optmet.Checked Then
            PrintLine(2, "  | STT |  Sau -- Trø¬c   | TrÞ ®o(m) | SHC(mm)| TrÞ B.Sai  |SSTP(mm)|")
        Else
            PrintLine(2, "  | STT |  Sau -- Trø¬c   | TrÞ ®o(mm)| SHC(mm)| TrÞ B.Sai  |SSTP(mm)|")
        End If
        PrintLine(2, "  |=====o=================o===========o========o============o========|")

        For i = 0 To ndo - 1
            If optmet.Checked Then
                If trido(i).hi > 0 Then
                    vd = Space((6 - Len(Str(Fix(trido(i).hi)))))
                End If
                If trido(i).hi < 0 Then
                    vd = Space((5 - Len(Str(Fix(trido(i).hi)))))
                End If
                If V(i) > 0 Then
                    vc = Space(4 - Len(Str(Fix(V(i))))) & "+"
                End If
                If V(i) < 0 Then
                    vc = Space(4 - Len(Str(Fix(V(i)))))
                End If
                ' A V that formats as 0.00 overrides the sign branches with a blank, so only a
                ' visibly nonzero positive V gets the plus sign; for example 0.003 gives two
                ' spaces and a blank before "0.00".
                If CDbl(Format(V(i), "0.00")) = 0 Then
                    vc = Space(4 - Len(Str(Fix(V(i))))) & " "
                End If
                ' V is divided by 1000 here and hi is multiplied by 1000 in the other branch, so
                ' both branches add V to hi at the same scale and differ only in the unit and
                ' decimals shown.
                If trido(i).hi + V(i) / 1000 > 0 Then
                    So = Space((6 - Len(Str(Fix(trido(i).hi + V(i) / 1000)))))
                End If
                If trido(i).hi + V(i) / 1000 < 0 Then
                    So = Space((5 - Len(Str(Fix(trido(i).hi + V(i) / 1000)))))
                End If
                ' The start name is left-aligned and the end name right-aligned in 8 columns
                ' around the dash, for example "A1      -      B2".
                Mystring = "  | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & _
                trido(i).ds & Space(Math.Max(0, 8 - Len(trido(i).ds))) & "-" & _
                Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) & RTrim(trido(i).dt) & _
                                  "|" & vd & Format(trido(i).hi, "0.0000") & " | " & _
                vc & Format(V(i), "0.00") & "| " & So & _
                Format(trido(i).hi + V(i) / 1000, "0.0000") & " | " & Space(4 - Len(Str(Fix(mo * Sqrt(P(i)))))) & _
                Format(mo * Sqrt(P(i)), "0.00") & " |"
            Else
                If trido(i).hi * 1000 > 0 Then
                    vd = Space((9 - Len(Str(Fix(trido(i).hi * 1000)))))
                End If
                If trido(i).hi * 1000 < 0 Then
                    vd = Space((8 - Len(Str(Fix(trido(i).hi * 1000)))))
                End If
                If V(i) > 0 Then
                    vc = Space(4 - Len(Str(Fix(V(i))))) & "+"
                End If
                If V(i) < 0 Then
                    vc = Space(4 - Len(Str(Fix(V(i)))))
                End If
                If CDbl(Format(V(i), "0.00")) = 0 Then
                    vc = Space(4 - Len(Str(Fix(V(i))))) & " "
                End If
                If trido(i).hi * 1000 + V(i) > 0 Then
                    So = Space((9 - Len(Str(Fix(trido(i).hi * 1000 + V(i))))))
                End If
                If trido(i).hi * 1000 + V(i) < 0 Then
                    So = Space((8 - Len(Str(Fix(trido(i).hi * 1000 + V(i))))))
                End If
                Mystring = "  | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & _
                trido(i).ds & Space(Math.Max(0, 8 - Len(trido(i).ds))) & "-" & _
                Space(Math.Max(0, 8 - Len(RTrim(trido(i).dt)))) & RTrim(trido(i).dt) & _
                "|" & vd & Format(trido(i).hi * 1000, "0.0") & " | " & _
                vc & Format(V(i), "0.00") & "| " & So & _
                Format(trido(i).hi * 1000 + V(i), "0.0") & " | " & Space(4 - Len(Str(Fix(mo * Sqrt(P(i)))))) & _
                Format(mo * Sqrt(P(i)), "0.00") & " |"
            End If
            PrintLine(2, Mystring)
        Next i
        PrintLine(2, "  #=====o=================o===========o========o============o========#" & vbCrLf)
        'ProgressBar
        ProgressBar1.Value = 95
        PrintLine(2, "                       §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, "                      ---------*****---------")
        ' The closing figures use the stored extremes: the point at imaxH with mo*Sqrt(maxH), and
        ' the observation at imaxhij with mo*Sqrt(maxhij).
        PrintLine(2, "        SSTP  träng  sè  ®¬n  vÞ  : mo = " & Format(mo, "0.00") & vbCrLf)

        PrintLine(2, "        SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).ten) & ") = " & _
        Format(mo * Sqrt(maxH), "0.00") & "(mm)." & vbCrLf)

        PrintLine(2, "        SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & _
        RTrim(trido(imaxhij).dt) & ") = " & Format(mo * Sqrt(maxhij), "0.00") & " (mm)." & vbCrLf)
        PrintLine(2, "       -----------------------------------------------------" & vbCrLf)

        ' Str of day 5 is " 5" with length 2, so a leading "0" gives "05"; day 15 is " 15" with
        ' length 3 and gets no prefix, and the month below uses the same test.
        If Len(Str(Today.Day)) = 2 Then vd = "0"
        If Len(Str(Today.Day)) = 3 Then vd = ""

        If Len(Str(Today.Month)) = 2 Then vc = "0"
        If Len(Str(Today.Month)) = 3 Then vc = ""

        PrintLine(2, "                               Ngµy " & vd & Today.Day & " Th¸ng " & vc & Today.Month & " N¨m " & Today.Year & vbCrLf)
        
        PrintLine(2, "        Ngõ¬i  thùc  hiÖn   ®o :........................" & vbCrLf)
        PrintLine(2, "        Ngõ¬i tÝnh to¸n ghi sæ :........................" & vbCrLf)
        ' Only the Major and Minor parts of the application version are printed.
        PrintLine(2, "        KÕt qu¶ ®ù¬c tÝnh to¸n b»ng phÇn mÒm CalviMex " & _
            My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
        ' Returning here keeps the successful path out of the handler, so the file is not closed
        ' twice and Coloi stays unchanged.
        Return
' The handler closes the file before showing the error, so a partly written report is released,
' and Coloi records the failure after the sub ends.
LoiGhiTep:
        FileClose(2)
        MsgBox(Err.Description)
        Coloi = True
    End Sub
#End Region
   
End Class
