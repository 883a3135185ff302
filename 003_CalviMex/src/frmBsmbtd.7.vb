' Holds the point solvers and traverse-check routines of the frmBsmbtd form. ght, ghn and ghc each
' compute a new point from known coordinates plus observed angles or distances. They leave the
' result in the shared fields xi and yi instead of returning it, and ghc also sets Coloi when it
' fails. DoHinhLuoi gathers the point pairs used by canh and goc into the 1-based list dohinh.
' cmdKiemtra_Click reads traverses from the Bang3 grid into Tuyen, lets Kiemtratuyen fill the
' closure values, and writes them to a text report.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmBsmbtd
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the point from two known stations A and B and the angle observed at each (in radians),
    ''' writing xi and yi; the ByRef inputs are only read.
    ''' </summary>
    Private Sub ght(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef goctrai As Double, ByRef gocphai As Double)

        ' Both coordinates share the denominator cot(goctrai)+cot(gocphai), which is zero when the
        ' two angles sum to 180° and the rays never meet.
        xi = (xa / Math.Tan(gocphai) + xb / Math.Tan(goctrai) + (yb - ya)) / (1 / Math.Tan(goctrai) + 1 / Math.Tan(gocphai))
        yi = (ya / Math.Tan(gocphai) + yb / Math.Tan(goctrai) - (xb - xa)) / (1 / Math.Tan(goctrai) + 1 / Math.Tan(gocphai))
    End Sub
    ''' <summary>
    ''' Finds the point from three known stations A, B and C and two observed angles, leaving the
    ''' direction al and the coordinates xi, yi in shared fields.
    ''' </summary>
    Private Sub ghn(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef Xc As Double, ByRef Yc As Double, ByRef goctrai As Double, ByRef gocphai As Double)

        ' Math.Atan returns al only within ±90°, which is enough here because the lines below use
        ' it only through Math.Tan, which repeats every 180°.
        al = Math.Atan(((yb - ya) / Math.Tan(goctrai) + (ya - Yc) / Math.Tan(goctrai + gocphai) + (Xc - xb)) / ((xb - xa) / Math.Tan(goctrai) + (xa - Xc) / Math.Tan(goctrai + gocphai) - (Yc - yb)))
        ' Intersects the line through A with slope tan(al) and the line through B with slope
        ' tan(al+goctrai); the next line puts yi back on the first line.
        xi = (xb * Math.Tan(al + goctrai) - xa * Math.Tan(al) - (yb - ya)) / (Math.Tan(al + goctrai) - Math.Tan(al))
        yi = (xi - xa) * Math.Tan(al) + ya
    End Sub
    ''' <summary>
    ''' Finds the point lying sa from A and sb from B. The user chooses which of the two mirror
    ''' solutions applies; any error or non-meeting circles sets Coloi.
    ''' </summary>
    Private Sub ghc(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef sa As Double, ByRef sb As Double, ByRef ten1 As String, ByRef ten2 As String, ByRef Ten3 As String)

        On Error GoTo L0
        DX = xb - xa
        DY = yb - ya
        s = Math.Sqrt(DX * DX + DY * DY)
        al = alfa(DX, DY)
        Dim b, c, h As Double
        ' c is the distance from A, along AB, to the foot of the perpendicular from the point, and
        ' b is the height off AB. Example: A(0,0), B(10,0), sa=6, sb=8 gives c=(36-64+100)/20=3.6
        ' and b=√(36-12.96)=4.8.
        c = (sa * sa - sb * sb + s * s) / (2 * s)
        ' A negative value means the two distances are too short or too long to meet, so there is
        ' no real solution.
        If sa * sa - c * c < 0 Then GoTo L0
        b = Math.Sqrt(sa * sa - c * c)
        frmTraiPhai.Label1.Text = "Đứng từ điểm " & Trim(ten1) & " nhìn về điểm " & Trim(ten2) & " điểm " & Trim(Ten3) & " ở bên trái hay bên phải?"
        frmTraiPhai.ShowDialog()
        ' TraiPhai is set by the frmTraiPhai dialog; choices 1 and 2 put b on opposite sides of
        ' AB, and any other value leaves xi and yi unchanged.
        If TraiPhai = 1 Then


            xi = xa + c * Math.Cos(al) + b * Math.Sin(al)
            yi = ya + c * Math.Sin(al) - b * Math.Cos(al)

        End If
        If TraiPhai = 2 Then

            xi = xa + c * Math.Cos(al) - b * Math.Sin(al)
            yi = ya + c * Math.Sin(al) + b * Math.Cos(al)

        End If

        Exit Sub
L0:
        MsgBox("Bạn xác định sai vị trí điểm, đề nghị kiểm tra lỗi. ", MsgBoxStyle.Critical, "Thông báo lỗi")
        Coloi = True
        Exit Sub


    End Sub
    ''' <summary>
    ''' Rebuilds dohinh as 1-based point-index pairs; slot 0 is never filled and ndohinh always
    ''' equals UBound(dohinh).
    ''' </summary>
    Private Sub DoHinhLuoi()
        On Error Resume Next

        ReDim dohinh(0)
        ndohinh = 0

        Dim b As Short

        If ncanh = 0 Then GoTo vtchm
        For jj = 0 To ncanh - 1

            ' dc resolves the side's endpoints into the shared fields id and ic.
            Call dc(canh(jj).dd, canh(jj).dc)
            ndohinh = ndohinh + 1
            ReDim Preserve dohinh(UBound(dohinh) + 1)
            dohinh(ndohinh).dd = id
            dohinh(ndohinh).dc = ic

        Next
vtchm:
        For ii = 0 To ngoc - 1
            ' tgp sets the shared ig, it and ip, the vertex and the two sighted points; each angle
            ' adds the sides ig-it and ig-ip.
            Call tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)

            ' On an empty list both sides are added here, and the duplicate search just below then
            ' finds them, so they are not added twice.
            If ndohinh = 0 Then
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = ig
                dohinh(ndohinh).dc = it
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = ig
                dohinh(ndohinh).dc = ip


            End If
            If ndohinh <> 0 Then
                b = 0
                For j = 1 To ndohinh
                    ' A pair matches in either order, so A-B and B-A count as one side.
                    If (ig = dohinh(j).dd And it = dohinh(j).dc) Or (ig = dohinh(j).dc And it = dohinh(j).dd) Then b = 1 : Exit For
                Next j
                If b = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = it
                End If

                b = 0
                For j = 1 To ndohinh
                    If (ig = dohinh(j).dd And ip = dohinh(j).dc) Or (ig = dohinh(j).dc And ip = dohinh(j).dd) Then b = 1 : Exit For
                Next j
                If b = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = ip
                End If
            End If

        Next
        'Xac dinh canh va goc chay tren luoi
        For i = 1 To ndohinh

            ' ma is 1 only when both endpoints have index nd or higher, meaning neither lies among
            ' the first nd entries of diem.
            If dohinh(i).dd >= nd And dohinh(i).dc >= nd Then
                dohinh(i).ma = 1
            Else
                dohinh(i).ma = 0
            End If
        Next

    End Sub
    Private Sub cmdKiemtra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKiemtra.Click, mnuKiemTraTuyen.Click
        ' Under Resume Next, errors after the file check are skipped silently.
        On Error Resume Next
        Dim fm, fsgh, ph, ps As Double
        Dim kt As String
        kt = ""
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.KT", OpenMode.Output)
        If Err.Number <> 0 Then MsgBox("Không mở được tệp kết quả: " & Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        PrintLine(2, "                    KÕt Qu¶ KiÓm Tra TuyÕn ")

        PrintLine(2, Space(31 - Fix(Len(txttenluoi.Text) / 2)) & txttenluoi.Text)
        ' ph, ps and fsgh are the limit values printed for the chosen grade; an unmatched grade
        ' leaves them at zero.
        If CboCapluoi.Text = "Hạng IV" Then ph = 10 : ps = 5 : fsgh = 25000
        If CboCapluoi.Text = "Cấp 1" Then ph = 5 : ps = 10 : fsgh = 10000
        If CboCapluoi.Text = "Cấp 2" Then ph = 3 : ps = 20 : fsgh = 5000
        If CboCapluoi.Text = "Kinh vĩ" Then ph = 0.6 : ps = 60 : fsgh = 2000

        m = 0

        ' m counts the leading columns whose first three rows are filled; the first column missing
        ' one ends the count.
        For i = 0 To Bang3.ColumnCount - 1


            If Bang3.Rows(0).Cells(i).Value <> vbNullString And Bang3.Rows(1).Cells(i).Value <> vbNullString And Bang3.Rows(2).Cells(i).Value <> vbNullString Then

                m = m + 1
            Else
                Exit For
            End If

        Next i
        For kk = 0 To m - 1
            k = 0
            kt = ""
            ' Each column is one traverse, read down until the first empty cell; Tuyen is filled
            ' from index 1.
            For j = 0 To Bang3.RowCount - 1

                If Bang3.Rows(j).Cells(kk).Value <> vbNullString Then

                    Tendiem = Trim(Bang3.Rows(j).Cells(kk).Value.ToString())

                    kt = kt & ", " & Trim(Tendiem)
                    k = k + 1
                    Tuyen(k) = -1
                    For ii = 0 To nd - 1
                        ' There is no early exit, so with duplicate names the last matching point
                        ' wins.
                        If diem(ii).Ten = Tendiem Then Tuyen(k) = ii
                    Next
                    ' File 2 must be closed on this early exit, or the next FileOpen on number 2
                    ' would fail.
                    If Tuyen(k) = -1 Then MsgBox("Không tìm thấy điểm " & Tendiem, MsgBoxStyle.Critical, "Thông báo lỗi") : FileClose(2) : Exit Sub
                Else
                    Exit For
                End If
            Next j
            ntuyen = k
            ' Kiemtratuyen reads Tuyen and ntuyen and sets fx, fy, fs, TongS and Fa for the report
            ' lines below.
            Kiemtratuyen()

            PrintLine(2, "     TuyÕn " & CStr(kk) & ": " & kt)
            PrintLine(2, "             - Sè ®iÓm trªn tuyÕn N = " & CStr(ntuyen))
            ' Values are multiplied by 100 for the cm unit printed, and TongS is divided by 1000
            ' for km.
            PrintLine(2, "             - Sai sè khÐp fx = " & VB6.Format(fx * 100, "0.00") & " (cm)")
            PrintLine(2, "             - Sai sè khÐp fy = " & VB6.Format(fy * 100, "0.00") & " (cm)")
            PrintLine(2, "             - Sai sè khÐp fs = " & VB6.Format(fs * 100, "0.00") & " (cm)")
            PrintLine(2, "             - Tæng chiÒu dai tuyÕn [S]= " & VB6.Format(TongS / 1000, "0.000") & " (km)")
            PrintLine(2, "             - Tæng chiÒu dai tuyÕn giíi h¹n [S]= " & VB6.Format(ph, "0.000") & " (km)")
            PrintLine(2, "             - Sai sè khÐp t­¬ng ®èi fs/[S]= 1/" & VB6.Format(TongS / fs, "00"))
            PrintLine(2, "             - Sai sè khÐp t­¬ng ®èi giíi h¹n fs/[S](gh)= 1/" & VB6.Format(fsgh, "00"))
            ' Fa is in radians; 648000/π converts it to arc seconds, and its limit grows as ps·√N.
            If Fa <> 0 Then PrintLine(2, "             - Sai sè khÐp ph­¬ng vÞ Wh = " & VB6.Format(Fa * 648000 / Pi, "0.0") & """")
            If Fa <> 0 Then PrintLine(2, "             - Sai sè khÐp ph­¬ng vÞ giíi h¹n Wh(gh) = " & VB6.Format(ps * Math.Sqrt(ntuyen), "0.0") & """ ")

        Next kk
        ' Str puts a leading space before positive numbers, so day 5 gives " 5" (length 2) and is
        ' padded to "05", while day 12 gives " 12" (length 3) and is not padded.
        If Len(Str(VB.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(VB.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(VB.Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(VB.Month(Today))) = 3 Then xau2 = ""
        PrintLine(2, "         ==================================================" & VB.Constants.vbCrLf)
        PrintLine(2, "                               Ngµy " & xau1 & VB.Day(Today) & " Th¸ng " & xau2 & VB.Month(Today) & " N¨m " & VB.Year(Today) & VB.Constants.vbCrLf)
        PrintLine(2, "        Ng­êi  thùc  hiÖn   ®o :........................" & VB.Constants.vbCrLf)
        PrintLine(2, "        Ng­êi tÝnh to¸n ghi sæ :........................" & VB.Constants.vbCrLf)
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & VB.Constants.vbCrLf)
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)

        If MsgBox("Đã kiểm tra tuyến. Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") <> MsgBoxResult.Yes Then Exit Sub
        sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.kt"
        ' The report is reloaded as plain text into frmDocument, then this form is minimized.
        frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
        frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
        WindowState = System.Windows.Forms.FormWindowState.Minimized
    End Sub
End Class
