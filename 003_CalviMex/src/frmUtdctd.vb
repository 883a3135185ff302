' Estimates the precision of a levelling network from its geometry and weights alone: the names of
' fixed points come from Bang1, and planned height-difference measurements come from Bang2 (back
' point, fore point, and a length in km or a station count). Command1_Click runs the steps in
' order. DocTriDo collects and orders the points. TinhToanMaTran builds and inverts the normal
' matrix with a datum on the fixed points and finds the weakest height and the weakest height
' difference. Then two writers produce a text report and an RTF report. All methods share
' module-level counters and arrays, so the loop variable i and the arrays carry state between
' calls. The menus load and save the two tables in a line-based file.
Option Strict Off
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmUtdctd
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Loop counters are shared by all methods. LPTC reads i as the measurement index set by
    ''' TinhToanMaTran's loop. st overwrites k, so both of its callers invoke it before their own k
    ''' loops.
    ''' </summary>
    Dim j, i, k, m As Short
    ''' <summary>
    ''' ng is the number of fixed points, ndo the number of measurements, nd the total number of
    ''' points and nxd = nd - ng the number of new points. st sets i1 and i2 to the back and fore
    ''' point indices.
    ''' </summary>
    Dim n, ii, jj, nxd, nd, ng, ndo, i2, i1, dem As Short
    Dim s, TongSN As Double
    Dim mo As Double
    ''' <summary>
    ''' maxH is the largest diagonal cofactor (weakest height) and maxhij the largest P value
    ''' (weakest height difference). imaxH and imaxhij hold their indices for the reports.
    ''' </summary>
    Dim maxhij, maxH As Double
    Dim imaxhij, imaxH As Short
    Dim Tenluoi As String
    ''' <summary>
    ''' Set by DocTriDo and both writers on failure; Command1_Click checks it after each stage and
    ''' stops.
    ''' </summary>
    Dim Coloi As Boolean

    ''' <summary>
    ''' After DocTriDo, ma is 0 for new points, which occupy the low indices, and 1 for fixed
    ''' points, which follow them.
    ''' </summary>
    Private Structure Point
        Dim Ten As String
        Dim ma As Short
        Dim H As Double
    End Structure
    Private diem() As Point
    ''' <summary>
    ''' ds is the back point, dt the fore point and sn the length or station count; the
    ''' measurement's weight is 1/sn.
    ''' </summary>
    Private Structure TridoChenhcao
        Dim ds As String
        Dim dt As String
        Dim hi As Double
        Dim sn As Double
    End Structure
    Private trido() As TridoChenhcao

    ''' <summary>
    ''' Coefficient row of one measurement (-1 at the back point, +1 at the fore point). The
    ''' inversion also reuses it as a scratch row.
    ''' </summary>
    Dim a() As Double
    ''' <summary>
    ''' Packed symmetric matrix holding the normal matrix, then its Cholesky factor, then the
    ''' cofactor matrix Q. Element (r, c) with r &lt;= c lives at ir(c)+r; for nd=3 the slots
    ''' (0,0),(0,1),(1,1),(0,2),(1,2),(2,2) map to 0..5.
    ''' </summary>
    Dim R() As Double
    ''' <summary>
    ''' Cofactor of each measured height difference, filled by SSTP_hi.
    ''' </summary>
    Dim P() As Double
    Dim V() As Double
    Dim X() As Double
    ''' <summary>
    ''' Datum vector: 0 for new points and 1 for fixed points.
    ''' </summary>
    Dim C() As Short
    ''' <summary>
    ''' Start offset of each packed column: ir(j) = j(j+1)/2.
    ''' </summary>
    Dim ir() As Integer

    Private Sub frmUtdctd_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Returns the document window to full size once this form is gone.
        frmDocument.WindowState = Windows.Forms.FormWindowState.Maximized
    End Sub

    Private Sub frmUtdctd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    ''' <summary>
    ''' The third column of Bang2 is labelled as a length or a station count, according to the
    ''' option that is checked.
    ''' </summary>
    Private Sub frmUtdctd_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Bang1.Clear()
        Bang1.Columns(0).HeaderText = "    Tên điểm"
        Bang2.Clear()
        Bang2.Columns(0).HeaderText = "Đ.sau(i)"
        Bang2.Columns(1).HeaderText = "Đ.trước(j)"
        If optBStheotuyen.Checked Then
            Bang2.Columns(2).HeaderText = "S (km)"
        Else
            Bang2.Columns(2).HeaderText = "(n) trạm"
        End If
    End Sub

    Private Sub frmUtdctd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' While minimized this form stays on top and frmDocument is maximized; Command1_Click
        ' minimizes the form after loading a report so that the report fills the screen.
        If Me.WindowState = FormWindowState.Minimized Then
            Me.TopMost = True
            frmDocument.WindowState = Windows.Forms.FormWindowState.Maximized
        Else
            Me.TopMost = False
            frmDocument.WindowState = Windows.Forms.FormWindowState.Normal
        End If

    End Sub

    ''' <summary>
    ''' Counts the leading filled rows of each table and stops at the first gap, so rows after an
    ''' empty one are ignored. ReDim allocates one slot more than the count.
    ''' </summary>
    Private Sub Soluong()
        ng = 0 : ndo = 0
        For i = 0 To Bang1.RowCount - 1
            If Bang1.Rows(i).Cells(0).Value <> Nothing Then
                ng = ng + 1
            Else
                Exit For
            End If
        Next i
        For i = 0 To Bang2.RowCount - 1
            ' A measurement row counts only when all three cells are filled.
            If Bang2.Rows(i).Cells(0).Value <> Nothing And Bang2.Rows(i).Cells(1).Value <> Nothing And Bang2.Rows(i).Cells(2).Value <> Nothing Then
                ndo = ndo + 1
            Else
                Exit For
            End If
        Next i
        ReDim diem(ng)
        ReDim trido(ndo)
    End Sub

    ''' <summary>
    ''' Reads both tables into diem and trido, adds every point named in a measurement that is not a
    ''' fixed point, and then reorders the points so the new ones come first.
    ''' </summary>
    Private Sub DocTriDo()
        On Error GoTo L2
        Soluong()
        For i = 0 To ng - 1
            diem(i).Ten = Bang1.Rows(i).Cells(0).Value
        Next i
        TongSN = 0
        For i = 0 To ndo - 1
            trido(i).ds = Bang2.Rows(i).Cells(0).Value
            trido(i).dt = Bang2.Rows(i).Cells(1).Value
            trido(i).sn = Bang2.Rows(i).Cells(2).Value
            TongSN = TongSN + trido(i).sn
        Next i
        'Tìm diem moi 
        nd = ng
        ' Example: fixed points A and B with measurements A-C, C-D and D-B append C and D, giving
        ' A,B,C,D with nd=4.
        For i = 0 To ndo - 1
            'Nhap diem sau
            For j = 0 To nd - 1
                If trido(i).ds = diem(j).Ten Then GoTo 1
            Next j
            ' The array grows by one before each append, so diem(nd) always exists here.
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).Ten = trido(i).ds
            nd = nd + 1
1:
            'Nhap diem trudc
            For j = 0 To nd - 1
                If trido(i).dt = diem(j).Ten Then GoTo 2
            Next j
            ReDim Preserve diem(UBound(diem) + 1)
            diem(nd).Ten = trido(i).dt
            nd = nd + 1
2:
        Next i
        nxd = nd - ng
        ' Moves the appended new points to the front; the copy runs forward and its source index
        ' i+ng is never below i. In the example, C and D become diem(0) and diem(1), and nxd=2.
        For i = 0 To nxd - 1
            diem(i).Ten = diem(i + ng).Ten
            diem(i).ma = 0
        Next i
        ' Fixed names are reread from Bang1 into the tail (A and B at indices 2 and 3 in the
        ' example), overwriting whatever the move left there.
        For i = nxd To nd - 1
            diem(i).Ten = Bang1.Rows(i - nxd).Cells(0).Value
            diem(i).ma = 1
        Next i
        Exit Sub
' Any runtime error, such as a non-numeric value in the third column, ends up here.
L2:
        Coloi = True
        MsgBox("Có lỗi tìm điểm mới đề nghị kiểm tra lại số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    ''' <summary>
    ''' Maps two point names to indices by linear search; the first match wins. A name that is not
    ''' found leaves i1 or i2 at its previous value.
    ''' </summary>
    Private Sub st(ByRef Diemsau As String, ByRef Diemtruoc As String)
        On Error Resume Next
        For k = 0 To nd - 1
            If diem(k).Ten = Diemsau Then
                i1 = k : Exit For
            End If
        Next k
        For k = 0 To nd - 1
            If diem(k).Ten = Diemtruoc Then
                i2 = k : Exit For
            End If
        Next k
    End Sub

    ''' <summary>
    ''' Adds one measurement's contribution a·aᵀ/sn to the upper triangle of R, using the
    ''' module-level i as the measurement. With sn=2, the two diagonals gain 0.5 and their shared
    ''' off-diagonal loses 0.5.
    ''' </summary>
    Private Sub LPTC()
        On Error Resume Next
        For ii = 0 To nd - 1
            For jj = ii To nd - 1
                R(ii + ir(jj)) = R(ii + ir(jj)) + a(ii) * a(jj) / trido(i).sn
            Next jj
        Next ii
    End Sub

    ''' <summary>
    ''' For each measurement, P(i) = aᵀQa = Q(i1,i1) + Q(i2,i2) - 2Q(i1,i2). For example, 0.8 + 1.0
    ''' - 2·0.3 gives 1.2. It needs the finished cofactor matrix in R.
    ''' </summary>
    Private Sub SSTP_hi()
        On Error Resume Next
        For i = 0 To ndo - 1
            For j = 0 To nd - 1
                a(j) = 0
            Next j
            st(trido(i).ds, trido(i).dt)
            If i1 < nd Then a(i1) = -1
            If i2 < nd Then a(i2) = 1
            P(i) = 0
            For j = 0 To nd - 1
                s = 0
                For k = 0 To nd - 1
                    ' Reads Q(j,k) from whichever packed slot holds it, since only the upper
                    ' triangle is stored.
                    If j >= k Then
                        s = s + a(k) * R(k + ir(j))
                    Else
                        s = s + a(k) * R(j + ir(k))
                    End If
                Next
                P(i) = P(i) + s * a(j)
            Next j
        Next i
    End Sub

    ''' <summary>
    ''' Builds the normal matrix, adds the datum, inverts it in place and records the weakest height
    ''' and the weakest height difference.
    ''' </summary>
    Private Sub TinhToanMaTran()
        On Error Resume Next
        For i = 0 To ndo - 1
            For j = 0 To nd
                a(j) = 0
            Next j
            st(trido(i).ds, trido(i).dt)
            If i1 < nd Then a(i1) = -1
            If i2 < nd Then a(i2) = 1
            LPTC()
        Next i
        ' New points occupy the indices below nxd, so C marks only the fixed points.
        For i = 0 To nd - 1
            If i < nxd Then
                C(i) = 0
            Else
                C(i) = 1
            End If
        Next i
        ' Each row of a levelling normal matrix sums to zero, so the matrix is singular. Adding
        ' C·Cᵀ (+1 to every fixed-fixed element) makes it invertible, provided every point is
        ' linked to a fixed point through measurements.
        For i = 0 To nd - 1
            For j = i To nd - 1
                R(ir(j) + i) = R(ir(j) + i) + C(i) * C(j)
            Next j
        Next i
        ProgressBar1.Value = 50
        'Khau giai ma tran--------------------------------------------
        For i = 0 To nd - 1
            ' Cholesky factorization N = L·Lᵀ, with L(i,k) kept at ir(i)+k, the same slots as the
            ' packed upper triangle. For N=[4 2;2 5], L11=2, L21=1 and L22=2.
            For j = i - 1 To 0 Step -1
                R(ir(i) + i) = R(ir(i) + i) - R(ir(i) + j) ^ 2
            Next j
            If i < nd Then R(ir(i) + i) = Math.Sqrt(R(ir(i) + i))
            ' Computes column i of L below the diagonal from the columns already finished.
            For j = i + 1 To nd - 1
                For k = 0 To i - 1
                    R(ir(j) + i) = R(ir(j) + i) - R(ir(i) + k) * R(ir(j) + k)
                Next k
                R(ir(j) + i) = R(ir(j) + i) / R(ir(i) + i)
            Next j
        Next i
        'I(matran)=inv(R(i,i))*I(matran)
        For i = nd - 1 To 0 Step -1
            ' Forms the inverse row by row from the bottom. New values go to a first, because they
            ' share slots with the L(k,i) entries that are still being read in this pass.
            For j = i To nd - 1
                a(j) = 0
            Next j
            ' j runs downwards, so every a(k) with k>i is ready before the diagonal case uses it.
            For j = nd - 1 To i Step -1
                If j = i Then
                    ' Continuing the example: Q22=0.25, Q12=-1·0.25/2=-0.125 and
                    ' Q11=1/4-1·(-0.125)/2=0.3125, which matches the inverse of [4 2;2 5].
                    a(j) = 1 / R(ir(i) + i) ^ 2
                    For k = i + 1 To nd - 1
                        a(j) = a(j) - R(ir(k) + i) * a(k) / R(ir(i) + i)
                    Next k
                Else
                    For k = i + 1 To nd - 1
                        If k >= j Then
                            a(j) = a(j) - R(ir(k) + i) * R(ir(k) + j) / R(ir(i) + i)
                        Else
                            a(j) = a(j) - R(ir(k) + i) * R(ir(j) + k) / R(ir(i) + i)
                        End If
                    Next k
                End If
            Next j
            For j = nd - 1 To i Step -1
                R(ir(j) + i) = a(j)
            Next j
        Next i
        ' s becomes the number of fixed points.
        s = 0
        For i = 0 To nd - 1
            s = s + C(i)
        Next i
        For i = 0 To nd - 1
            For j = i To nd - 1
                ' Subtracting 1/s² from every element removes the effect of C·Cᵀ, so that Q·C = 0
                ' and heights refer to the mean of the fixed points. With s=2, each element drops
                ' by 0.25. This needs at least one fixed point.
                R(i + ir(j)) = R(i + ir(j)) - (1 / (s * s))
            Next j
        Next i
        ProgressBar1.Value = 60
        'Tim sai so trung binh den trong so chenh cao---------------
        maxH = 0
        ' The strict comparison keeps the first index on ties; maxH starts at 0.
        For i = 0 To nd - 1
            If R(i + ir(i)) > maxH Then maxH = R(i + ir(i)) : imaxH = i
        Next i
        ' Must run after the inversion, because it reads the final Q.
        SSTP_hi()
        maxhij = 0
        For i = 0 To ndo - 1
            If P(i) > maxhij Then maxhij = P(i) : imaxhij = i
        Next i
        ProgressBar1.Value = 80
    End Sub

    ''' <summary>
    ''' Writes the plain-text report as file number 2. It scales cofactors by mo, so Command1_Click
    ''' sets mo before calling it.
    ''' </summary>
    Private Sub VietKetQuaRaTep()
        Dim dong As String
        Dim ngay, thang As String
        Dim ghichu As String

        dong = "" : ngay = "" : thang = "" : ghichu = ""
        On Error Resume Next
        ' The CalviMex folder under Documents must already exist. Errors while writing are skipped
        ' by On Error Resume Next.
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCTD.KQ", OpenMode.Output)
        If Err.Number <> 0 Then
            Coloi = True
            MsgBox("Không ghi được tệp kết quả, đề nghị kiểm tra lại thư mục CalviMex.", MsgBoxStyle.Critical, "Thông báo lỗi")
            Exit Sub
        End If
        PrintLine(2, "                  KÕt Qña ¦íc TÝnh L­íi §é Cao Tù do ")
        Tenluoi = txttenluoi.Text
        ' Centres the name: a 20-character name gets 33-10 = 23 leading spaces.
        ' txttenluoi_TextChanged warns above 64 characters.
        PrintLine(2, Space(33 - Fix(Len(Tenluoi) / 2)) & Tenluoi)
        PrintLine(2, "                     *========oooOooo=========*")
        PrintLine(2, "                     | ChØ Tiªu Kü ThuËt L­íi |")
        PrintLine(2, "                     *========================*" & vbCrLf)

        PrintLine(2, "                        1.Tæng sè ®iÓm....: " & nd)
        PrintLine(2, "                        2.Sè ®iÓm ®Þnh vÞ.: " & ng)
        PrintLine(2, "                        3.Sè ®iÓm míi.....: " & nxd)
        PrintLine(2, "                        4.Sè  trÞ  ®o.....: " & ndo & vbCrLf)

        PrintLine(2, "                     *=========ooOOoo=========*" & vbCrLf)
        PrintLine(2, "                        §é Cao §iÓm §Þnh VÞ")
        PrintLine(2, "                        *======oooo======*")
        PrintLine(2, "                 #=====o============o===========#")
        PrintLine(2, "                 | STT |  Tªn §iÓm  |  Ghi chó  |")
        PrintLine(2, "                 |=====o============o===========|")
        For i = nxd To nd - 1
            ' Str adds a leading space to positive numbers, so for 3 Str gives " 3" and 3 pad
            ' spaces fill the column; names are padded to 8 characters.
            dong = "                 | " & i + 1 - nxd & Space(5 - Len(Str(i + 1 - nxd))) & _
                    "|  " & diem(i).Ten & Space(8 - Len(diem(i).Ten)) & "  |           |"
            PrintLine(2, dong)
        Next i
        PrintLine(2, "                 #=====o============o===========#" & vbCrLf)
        ProgressBar1.Value = 85
        PrintLine(2, "                  §é Cao C¸c §iÓm Sau B×nh Sai")
        PrintLine(2, "                      *=======ooOoo=======*")
        PrintLine(2, "                #=====o==========o===============#")
        PrintLine(2, "                | STT | Tªn §iÓm |    SSTP (mm)  |")
        PrintLine(2, "                |=====o==========o===============|")
        For i = 0 To nd - 1
            ' The padding uses the integer part: for 3.2, Str gives " 3", so 6 spaces precede
            ' "3.20".
            dong = "                | " & i + 1 & Space(5 - Len(Str(i + 1))) & _
                    "| " & diem(i).Ten & Space(8 - Len(diem(i).Ten)) & " |" & _
                    Space(8 - Len(Str(CDbl(VB6.Format(Fix(mo * Math.Sqrt(R(i + ir(i)))), "0.0"))))) & VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & "     |"
            PrintLine(2, dong)
        Next i
        PrintLine(2, "                #=====o==========o===============#" & vbCrLf)
        ProgressBar1.Value = 90
        PrintLine(2, "                        TrÞ §o Sau B×nh Sai")
        PrintLine(2, "                        -------*****-------")
        PrintLine(2, "                #=====o=================o==========#")
        PrintLine(2, "                | STT |  Sau -- Tr­íc   | mhi'(mm) |")
        PrintLine(2, "                |=====o=================o==========|")
        For i = 0 To ndo - 1
            ' Each measurement row shows mo·sqrt(P(i)), the expected error of that height
            ' difference.
            dong = "                | " & i + 1 & Space(5 - Len(Str(i + 1))) & "|" & trido(i).ds & Space(8 - Len(trido(i).ds)) & "-" & Space(8 - Len(RTrim(trido(i).dt))) & RTrim(trido(i).dt) & "| " & Space(5 - Len(Str(Fix(mo * Math.Sqrt(P(i)))))) & VB6.Format(mo * Math.Sqrt(P(i)), "0.0") & "   |"
            PrintLine(2, dong)
        Next i
        PrintLine(2, "                #=====o=================o==========#" & vbCrLf)
        ProgressBar1.Value = 95
        PrintLine(2, "                       §¸nh Gi¸ §é ChÝnh X¸c")
        PrintLine(2, "                      ---------*****---------")
        PrintLine(2, "        SSTP  träng  sè  ®¬n  vÞ  : mo = " & VB6.Format(mo, "0.00") & vbCrLf)
        PrintLine(2, "        SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).Ten) & ") = " & VB6.Format((mo * Math.Sqrt(maxH)), "0.00") & "(mm)." & vbCrLf)
        PrintLine(2, "        SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & VB6.Format((mo * Math.Sqrt(maxhij)), "0.00") & " (mm)." & vbCrLf)
        PrintLine(2, "       -----------------------------------------------------" & vbCrLf)
        ' Str of a one-digit day such as 5 is " 5" (length 2), so a "0" prefix gives 05; a day
        ' such as 15 gives " 15" (length 3) and no prefix.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then ngay = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then ngay = ""
        If Len(Str(Month(Today))) = 2 Then thang = "0"
        If Len(Str(Month(Today))) = 3 Then thang = ""
        PrintLine(2, "                               Ngµy " & ngay & DateAndTime.Day(Today) & " Th¸ng " & thang & Month(Today) & " N¨m " & Year(Today) & vbCrLf)
        PrintLine(2, "        Ng­êi thiÕt kÕ l­íi :........................" & vbCrLf)
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
    End Sub

    ''' <summary>
    ''' Writes the RTF report as file number 3: a header with fonts, page setup and a centred
    ''' page-number footer, then tables built from \trowd/\cellx row definitions.
    ''' </summary>
    Private Sub VietKetQuaRaTepWord()
        Dim dong As String
        Dim ngay, thang As String
        dong = "" : ngay = "" : thang = ""
        On Error Resume Next
        ' The content is RTF text despite the .doc name. Command1_Click opens it as RichText.
        ' A report that cannot be opened (still open in Word) is shown and sets Coloi.
        Err.Clear()
        FileOpen(3, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCTD.doc", OpenMode.Output)
        If Err.Number <> 0 Then Coloi = True : MsgBox(Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} " & _
                     "\paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 " & _
                     "{\footer \pard\qc {\field{\fldinst PAGE}}")
        PrintLine(3, "\par }{\f0\fs28 thµnh qu¶ ­íc tÝnh l­íi ®é cao tù do")
        Print(3, "\par")
        PrintLine(3, "\par }{\b\i\f1\fs28 Tªn c«ng tr×nh:" & txttenluoi.Text)
        Print(3, "\par")
        Print(3, "\par }{\b\f1\fs28 I. }{\b\f1\fs28 C¸c chØ tiªu cña l­íi")
        Print(3, "\par")
        PrintLine(3, "\par }{\f1\fs28   + Tæng sè ®iÓm     : " & nd)
        PrintLine(3, "\par   + Sè ®iÓm ®Þnh vÞ  : " & ng)
        PrintLine(3, "\par   + Sè ®iÓm míi lËp : " & nxd)
        PrintLine(3, "\par   + Sè l­îng trÞ ®o   : " & ndo)
        Print(3, "\par")
        Print(3, "\par }{\b\f0\fs28 II. }{\b\f1\fs28 §é cao ®iÓm ®Þnh vÞ")
        Print(3, "\par}")
        Print(3, "\par \trowd\trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \ Tªn ®iÓm \cell \ Ghi chó \cell \row ")
        Print(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        ' From the second data row on, each row starts by closing the previous one with \row; the
        ' row after the loop closes the last.
        For i = nxd To nd - 1
            If i = nxd Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, VB6.Format(i - nxd + 1, "###") & "\cell \pard\qc\intbl " & diem(i).Ten & "\cell \pard\qr\intbl    \cell ")
        Next i
        Print(3, "\pard \intbl\row\pard ")

        PrintLine(3, "\par }\pard {\b\f0\fs28 III. }{\b\f1\fs28 §é cao c¸c ®iÓm sau b×nh sai")
        PrintLine(3, "\par ")
        Print(3, "\par }\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        Print(3, "\pard \qc\intbl {\f1\fs28 STT \cell \pard\qc\intbl Tªn ®iÓm \cell\pard\qc\intbl SSTP(mm) \cell \pard\intbl\row ")
        PrintLine(3, "\trowd \trgaph108\trleft ")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4800")
        For i = 0 To nd - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row\pard\qc\intbl ")
            End If
            Print(3, VB6.Format(i + 1, "###") & "\cell \pard \qc\intbl " & diem(i).Ten & "\cell \pard \qc\intbl ")
            ' cboDCX selects the decimals: "0.000 m" gives whole mm and the next two give one and
            ' two decimals. Any other text writes neither a value nor the closing \cell.
            If cboDCX.Text = "0.000 m" Then PrintLine(3, VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0") & " \cell ")
            If cboDCX.Text = "0.0000 m" Then PrintLine(3, VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0.0") & " \cell ")
            If cboDCX.Text = "0.00000 m" Then PrintLine(3, VB6.Format(mo * Math.Sqrt(R(i + ir(i))), "0.00") & " \cell ")
        Next i
        Print(3, "\pard \intbl \row \pard ")

        PrintLine(3, "\par }\pard {\b\f0\fs28 IV. }{\b\f1\fs28 TrÞ ®o vµ c¸c ®¹i l­îng b×nh sai")
        PrintLine(3, "\par ")
        PrintLine(3, "\par }\trowd\trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx900")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx2550")
        Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4200")
        PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5600")
        PrintLine(3, "\pard\qc\intbl {\f1\fs28 STT \cell \pard\qc\intbl §iÓm sau \cell \pard\qc\intbl §iÓm tr­íc \cell ")
        PrintLine(3, "\pard\qc\intbl mhi \cell \pard\intbl \row ")
        PrintLine(3, "\trowd \trgaph108\trleft")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx900")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx2550")
        Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4200")
        PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5600")

        For i = 0 To ndo - 1
            If i = 0 Then
                Print(3, "\pard \qc\intbl ")
            Else
                Print(3, "\pard \intbl \row \pard \qc\intbl ")
            End If
            Print(3, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl " & trido(i).ds & " \cell \pard\qc\intbl " & trido(i).dt & " \cell \pard\qr\intbl ")
            If cboDCX.Text = "0.000 m" Then PrintLine(3, VB6.Format(mo * Math.Sqrt(P(i)), "##0") & " \cell ")
            If cboDCX.Text = "0.0000 m" Then PrintLine(3, VB6.Format(mo * Math.Sqrt(P(i)), "##0.0") & " \cell ")
            If cboDCX.Text = "0.00000 m" Then PrintLine(3, VB6.Format(mo * Math.Sqrt(P(i)), "##0.00") & " \cell ")
        Next i
        PrintLine(3, "\pard \intbl\row\pard ")

        PrintLine(3, "\par }\pard {\b\f0\fs28 V. }{\b\f1\fs28 KÕt qu¶ ®¸nh gi¸ ®é chÝnh x¸c ")
        PrintLine(3, "\par }")
        ' The mo unit follows the option that chose whether the third column is a length or a
        ' station count.
        If optBStheotuyen.Checked = True Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Km")
        If optBStheotram.Checked = True Then Print(3, "\par \f1\fs28      - Sai sè trung ph­¬ng träng sè ®¬n vÞ mo = ± " & VB6.Format(mo, "##0.00") & " mm/Tr¹m")
        PrintLine(3, "\par      - SSTP ®é cao ®iÓm yÕu nhÊt : mH(" & RTrim(diem(imaxH).Ten) & ") = " & VB6.Format(mo * Math.Sqrt(maxH), "0.00") & "(mm).")
        PrintLine(3, "\par      - SSTP chªnh  cao  yÕu nhÊt : m(" & RTrim(trido(imaxhij).ds) & " -  " & RTrim(trido(imaxhij).dt) & ") = " & VB6.Format(mo * Math.Sqrt(maxhij), "0.00") & " (mm).")
        PrintLine(3, "\par       -----------------------------------------------------")
        ' Here dong and ngay are reused as the zero pads for the day and the month.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then dong = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then dong = ""
        If Len(Str(Month(Today))) = 2 Then ngay = "0"
        If Len(Str(Month(Today))) = 3 Then ngay = ""
        PrintLine(3, "\par                               Ngµy " & dong & DateAndTime.Day(Today) & " Th¸ng " & ngay & Month(Today) & " N¨m " & Year(Today))
        PrintLine(3, "\par        Ng­êi thiÕt kÕ l­íi:........................")
        PrintLine(3, "\par        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ".")
        PrintLine(3, "\par     ----------------------ooo0ooo -------------------------")
        PrintLine(3, "\par }}")
        FileClose(3)
    End Sub

    ''' <summary>
    ''' Drives a full run: read the tables, size the arrays, compute, derive mo, write both reports
    ''' and offer to open one. Coloi stops the run after any failed stage.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        On Error Resume Next
        Coloi = False
        ProgressBar1.Visible = True
        DocTriDo()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Value = 10
        ' R holds nd(nd+1)/2 packed elements plus spare slots; a and C have nd+1 slots because
        ' TinhToanMaTran clears a(0..nd).
        ReDim a(nd), R(nd * (nd + 1) / 2 + nd), P(ndo), V(ndo), X(nd), C(nd), ir(nd * (nd + 1) / 2)
        For i = 0 To nd
            ' For nd=3, ir is 0, 1, 3, 6.
            ir(i) = i * (i + 1) / 2
        Next i
        ProgressBar1.Value = 20
        TinhToanMaTran()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ' txtmo is either mo itself or a target error for the weakest height or height difference.
        ' Example: a target of 10 mm with maxH=4 gives mo=5, so the report shows 5·sqrt(4) = 10.
        If optmo.Checked Then
            mo = Val(txtmo.Text)
        End If
        If optmHi.Checked Then
            mo = Val(txtmo.Text) / Math.Sqrt(maxH)
        End If
        If optmhij.Checked Then
            mo = Val(txtmo.Text) / Math.Sqrt(maxhij)
        End If
        ' Both writers run before Coloi is checked, so a failure in the first still lets the
        ' second try.
        VietKetQuaRaTep()
        VietKetQuaRaTepWord()
        If Coloi = True Then
            ProgressBar1.Visible = False
            Exit Sub
        End If
        ProgressBar1.Value = 100
        ProgressBar1.Visible = False
        If MsgBox("Đã ước tính xong: Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            frmFormatFile.Label1.Text = "Chọn định dạng tệp tin cần mở."
            frmFormatFile.ShowDialog()
            ' "Text" loads the plain report; any other choice loads the .doc file as RTF.
            If FormatFile = "Text" Then
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCTD.kq"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            Else
                sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCTD.doc"
                frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            End If

            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            WindowState = Windows.Forms.FormWindowState.Minimized
            If MsgBox("Bạn có muốn xem kết quả trên nền phần mềm Word không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
                ' Quotes around the path keep a Documents path with spaces as one argument.
                System.Diagnostics.Process.Start("winword.exe", Chr(34) & Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQUTDCTD.doc" & Chr(34))
            End If
        End If
    End Sub

    Public Sub Command2_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles Command2.Click
        Dispose()
    End Sub

    ''' <summary>
    ''' Loads a data file: first the network name, then the counts ng and ndo, then ng point names
    ''' one per line, then ndo measurement lines.
    ''' </summary>
    Public Sub mnudocsolieututep_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnudocsolieututep.Click
        On Error GoTo L0
        With DlgCommonDialogOpen
            .Title = "Mở tệp số liệu ước tính lưới độ cao "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With
        If DlgCommonDialogOpen.FileName <> "" Then
            FileOpen(1, DlgCommonDialogOpen.FileName, OpenMode.Input)
            ' The whole first line is the network name, commas included.
            dong = LineInput(1)
            txttenluoi.Text = dong
            Input(1, ng)
            Input(1, ndo)
            ' The extra empty row ends Soluong's count; a count of 0 leaves the row count
            ' unchanged.
            If ng > 0 Then Bang1.RowCount = ng + 1
            If ndo > 0 Then Bang2.RowCount = ndo + 1
            For i = 1 To ng
                dong = LineInput(1)
                Bang1.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang1.Rows(i - 1).Cells(0).Value = Trim(dong)
            Next i
            'Doc so lieu Cot CT:
            For i = 1 To ndo
                dong = LineInput(1)
                ' TachXau is called on the line, and MangXau(0..2) then fill the back point, fore
                ' point and length cells.
                TachXau(dong)
                Bang2.Rows(i - 1).HeaderCell.Value = CStr(i)
                Bang2.Rows(i - 1).Cells(0).Value = MangXau(0)
                Bang2.Rows(i - 1).Cells(1).Value = MangXau(1)
                Bang2.Rows(i - 1).Cells(2).Value = MangXau(2)
            Next i
            FileClose(1)
        End If
        Exit Sub
L0:
        ' Closes the file on any read error so that file number 1 can be reused.
        FileClose(1)
        MsgBox("Tệp số liệu nhập chưa đúng định dạng.", MsgBoxStyle.Critical, "Thông báo lỗi")
    End Sub

    ''' <summary>
    ''' Saves the tables in the format the load handler reads. Soluong first recounts, so only the
    ''' leading complete rows are written.
    ''' </summary>
    Public Sub mnughisolieuratep_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnughisolieuratep.Click
        On Error Resume Next
        Dim ten As String
        With DlgCommonDialogSave
            .Title = "Hộp thoại lưu tệp tin "
            .Filter = "Tệp số liệu (*.SL)|*.SL|Tệp văn bản (*.TXT)|*.TXT|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            .FileName = ""
            .ShowDialog()
        End With
        Soluong()
        FileOpen(1, DlgCommonDialogSave.FileName, OpenMode.Output)
        ten = txttenluoi.Text
        PrintLine(1, ten)
        PrintLine(1, ng & " " & ndo)
        For i = 1 To ng
            PrintLine(1, Bang1.Rows(i - 1).Cells(0).Value.ToString)
        Next i
        For i = 1 To ndo
            ' The three cells go out as separate items on one line, which the loader splits back
            ' through TachXau.
            PrintLine(1, Bang2.Rows(i - 1).Cells(0).Value.ToString, Bang2.Rows(i - 1).Cells(1).Value, Bang2.Rows(i - 1).Cells(2).Value.ToString)
        Next i
        FileClose(1)
        ' A cancelled dialog leaves FileName empty; the open error is then suppressed and no
        ' message is shown.
        If Err.Number <> 0 And DlgCommonDialogSave.FileName <> "" Then
            MsgBox("Không ghi được tệp số liệu.", MsgBoxStyle.Critical, "Thông báo lỗi")
        End If
    End Sub

    Public Sub mnuHuongdan_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuHuongdan.Click
        Dim PathHelper As String
        PathHelper = My.Application.Info.DirectoryPath & "\help.chm"
        ' Opens help.chm from the program folder in the HTML Help viewer.
        System.Diagnostics.Process.Start("hh.exe", Chr(34) & PathHelper & Chr(34))
    End Sub

    Public Sub mnutaoluoimoi_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnutaoluoimoi.Click
        On Error Resume Next
        txttenluoi.Text = ""
        Bang1.Clear()
        Bang2.Clear()
    End Sub

    Public Sub mnuthoat_Click(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles mnuthoat.Click
        Dispose()
    End Sub

    Private Sub optBStheotuyen_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optBStheotuyen.CheckedChanged
        ' The third column is labelled as a station count or as a length, matching the option that
        ' is checked.
        If optBStheotram.Checked = True Then
            Bang2.Columns(2).HeaderCell.Value = "n(trạm)"
        Else
            Bang2.Columns(2).HeaderCell.Value = " S (km)"
        End If
    End Sub

    Private Sub optmhij_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optmhij.CheckedChanged
        labQFF.Text = "mhij(y)="
    End Sub

    Private Sub optmHi_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optmHi.CheckedChanged
        If optmHi.Checked = True Then
            labQFF.Text = "mH(y)="
        End If
    End Sub

    Private Sub optmo_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optmo.CheckedChanged
        ' labQFF names the quantity entered in txtmo; Command1_Click rereads txtmo, so the mo set
        ' here is replaced at run time.
        If optmo.Checked = True Then
            labQFF.Text = "mo="
            mo = Val(txtmo.Text)
        End If
    End Sub

    ''' <summary>
    ''' Rejects letters and the listed symbols. Digits, '.', '-' and '+' pass, so values such as
    ''' -2.5 can be typed. A rejected key becomes Chr(0) and Handled discards it.
    ''' </summary>
    Private Sub txtmo_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtmo.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        Dim chu As String
        chu = "`~!@#$%^&*()_={}[]/\<>,:;qwertyuiopasdfghjklzxcvbnmQWERTYUIOPASDFGHJKLZXCVBNM"
        If InStr(1, chu, Chr(KeyAscii), CompareMethod.Binary) > 0 Then
            KeyAscii = 0
            MsgBox("Chú ý: Ô này chỉ nhập số, không nhập chữ cái", MsgBoxStyle.Information, "Thông báo")
        End If
        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub txttenluoi_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txttenluoi.TextChanged
        ' Only warns; the text is not shortened.
        If Len(txttenluoi.Text) > 64 Then
            MsgBox("Tên lưới quá dài")
        End If
    End Sub
End Class
