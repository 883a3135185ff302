' Computes survey-point coordinates and checks traverse closures for a control-network form. The
' lookups tgp and dc turn point names into indices of the diem array. The geometry routines tdt,
' ght, ghn and ghc leave their result in the shared fields xi and yi; ghn and ghc also overwrite
' al, and ghc also overwrites DX, DY and s. DoHinhLuoi uses the lookups to turn measured sides and
' angles into index pairs in dohinh. The check button reads routes from Bang3 into Tuyen, calls
' Kiemtratuyen, and writes the closures it leaves, with the selected class's limits, to a text
' report.
Imports System.Math
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmCDNgang
    Inherits System.Windows.Forms.Form
#Region "Các thu tuc tinh toan"
    ''' <summary>
    ''' Sets it, ig and ip to the index in diem of the first point named Diemtrai, Diemgiua and
    ''' Diemphai. A name that is not found leaves its index holding its previous value, so the
    ''' caller gets a stale index rather than an error.
    ''' </summary>
    Private Sub tgp(ByRef Diemtrai As String, ByRef Diemgiua As String, ByRef Diemphai As String)
        For k = 0 To nd - 1
            If diem(k).Ten = Diemtrai Then
                it = k : Exit For
            End If
        Next k
        For k = 0 To nd - 1
            If diem(k).Ten = Diemgiua Then
                ig = k : Exit For
            End If
        Next k
        For k = 0 To nd - 1
            If diem(k).Ten = Diemphai Then
                ip = k : Exit Sub
            End If
        Next k
    End Sub
    ''' <summary>
    ''' Runs the same search for two names into Id and ic. An unmatched name likewise keeps the old
    ''' index.
    ''' </summary>
    Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
        For k = 0 To nd - 1
            If diem(k).Ten = Diemdau Then
                Id = k : Exit For
            End If
        Next k
        For k = 0 To nd - 1
            If diem(k).Ten = Diemcuoi Then
                ic = k : Exit Sub
            End If
        Next k
    End Sub
    ''' <summary>
    ''' Places a point from a known point, a direction al in radians and a distance s. For example,
    ''' xb=100, yb=50, al=0 and s=20 give xi=120, yi=50.
    ''' </summary>
    Private Sub tdt(ByRef xb As Double, ByRef yb As Double, ByRef al As Double, ByRef s As Double)
        xi = xb + s * Cos(al)
        yi = yb + s * Sin(al)
    End Sub
    ''' <summary>
    ''' Intersects from the two ends of a known base using the angle measured at each end, written
    ''' with cotangents (1/Tan).
    ''' </summary>
    Private Sub ght(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef goctrai As Double, ByRef gocphai As Double)
        xi = (xa / Tan(gocphai) + xb / Tan(goctrai) + (yb - ya)) / (1 / Tan(goctrai) + 1 / Tan(gocphai))
        yi = (ya / Tan(gocphai) + yb / Tan(goctrai) - (xb - xa)) / (1 / Tan(goctrai) + 1 / Tan(gocphai))
    End Sub
    Private Sub ghn(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef Xc As Double, ByRef Yc As Double, ByRef goctrai As Double, ByRef gocphai As Double)
        ' Takes three known points A, B, C and the two angles at the unknown point. It first
        ' solves al as the slope direction of the line from A, then intersects that line with the
        ' line from B at al+goctrai, using Tan as dy/dx. Because Tan repeats every pi, the
        ' principal value from Atan serves for both lines.
        al = Atan(((yb - ya) / Tan(goctrai) + (ya - Yc) / Tan(goctrai + gocphai) + (Xc - xb)) / ((xb - xa) / Tan(goctrai) + (xa - Xc) / Tan(goctrai + gocphai) - (Yc - yb)))
        xi = (xb * Tan(al + goctrai) - xa * Tan(al) - (yb - ya)) / (Tan(al + goctrai) - Tan(al))
        yi = (xi - xa) * Tan(al) + ya
    End Sub
    ''' <summary>
    ''' Finds the point at distance sa from A and sb from B. Two such points exist, mirrored across
    ''' AB, so the user is asked which side to use.
    ''' </summary>
    Private Sub ghc(ByRef xa As Double, ByRef ya As Double, ByRef xb As Double, ByRef yb As Double, ByRef sa As Double, ByRef sb As Double, ByRef ten1 As String, ByRef ten2 As String, ByRef Ten3 As String)
        On Error GoTo Bao
        DX = xb - xa
        DY = yb - ya
        s = Sqrt(DX * DX + DY * DY)
        al = alfa(DX, DY)
        Dim a As Double
        ' h is the distance along AB from A to the foot of the perpendicular, and a is the offset
        ' from AB. For example, A(0,0), B(10,0), sa=6 and sb=8 give h=(36-64+100)/20=3.6 and
        ' a=Sqrt(36-12.96)=4.8.
        Dim h As Double = (sa * sa - sb * sb + s * s) / (2 * s)
        ' A negative value means the two circles do not meet, so the message is shown instead of
        ' taking Sqrt of a negative.
        If sa * sa - h * h < 0 Then GoTo Bao
        a = Sqrt(sa * sa - h * h)
        frmTraiPhai.Label1.Text = "Đứng tại điểm " & Trim(ten1) & " nhìn về điêm " & Trim(ten2) & " điểm " & Trim(Ten3) & " ở bên trái hay bên phải?"
        frmTraiPhai.ShowDialog()
        frmTraiPhai.Update()
        ' TraiPhai is set by the dialog. The values 1 and 2 pick opposite sides of AB, and any
        ' other value leaves xi and yi unchanged.
        If TraiPhai = 1 Then
            xi = xa + h * Cos(al) + a * Sin(al)
            yi = ya + h * Sin(al) - a * Cos(al)
        End If
        If TraiPhai = 2 Then
            xi = xa + h * Cos(al) - a * Sin(al)
            yi = ya + h * Sin(al) + a * Cos(al)
        End If
        Exit Sub
Bao:
        MsgBox("Bạn xác định sai vị trí điểm, đề nghị kiểm tra lại. ", MsgBoxStyle.Critical, "Thông báo")
        ' Coloi tells callers that the point was not computed.
        Coloi = True
        Exit Sub

    End Sub
    '------------------Xay dung do hinh luoi
    Private Sub DoHinhLuoi()
        ' dohinh is 1-based: element 0 stays unused and ndohinh tracks its upper bound.
        On Error Resume Next
        Dim l As Short
        ReDim dohinh(0)
        ndohinh = 0
        If ncanh <> 0 Then
            ' Each measured side is added as it stands, without a duplicate check.
            For jj = 0 To ncanh - 1
                dc(canh(jj).dd, canh(jj).dc)
                ndohinh = ndohinh + 1
                ReDim Preserve dohinh(UBound(dohinh) + 1)
                dohinh(ndohinh).dd = Id
                dohinh(ndohinh).dc = ic
            Next jj
        End If

        For ii = 0 To ngoc - 1
            tgp(goc(ii).dt, goc(ii).dg, goc(ii).dp)
            ' With no sides, the first angle's two rays are added directly. The checks below then
            ' find them and add nothing more.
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
                l = 0
                For j = 1 To ndohinh
                    ' And binds tighter than Or, so this matches the pair in either direction.
                    If ig = dohinh(j).dd And it = dohinh(j).dc Or ig = dohinh(j).dc And it = dohinh(j).dd Then l = 1 : Exit For
                Next j
                If l = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = it
                End If
                l = 0
                For j = 1 To ndohinh
                    If ig = dohinh(j).dd And ip = dohinh(j).dc Or ig = dohinh(j).dc And ip = dohinh(j).dd Then l = 1 : Exit For
                Next j
                If l = 0 Then
                    ndohinh = ndohinh + 1
                    ReDim Preserve dohinh(UBound(dohinh) + 1)
                    dohinh(ndohinh).dd = ig
                    dohinh(ndohinh).dc = ip
                End If
            End If
        Next ii
        For i = 1 To ndohinh
            ' ma is 1 only when both end indices are at or beyond nd; otherwise it is 0.
            If dohinh(i).dd >= nd And dohinh(i).dc >= nd Then
                dohinh(i).ma = 1
            Else
                dohinh(i).ma = 0
            End If
        Next
    End Sub
#End Region

    Private Sub cmdKiemtra_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdKiemtra.Click, mnuKiemTraTuyen.Click
        ' With Resume Next a failing step is skipped silently, so Err.Number must be tested
        ' straight after the open.
        On Error Resume Next
        Dim fh, fw, fp As Double
        Dim st As String = ""
        ' File number 2 is used for every write below. A failed open is reported and ends the
        ' check.
        FileOpen(2, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.KT", OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        If Err.Number <> 0 Then MsgBox("Không mở được tệp kết quả: " & Err.Description, MsgBoxStyle.Critical, "Thông báo lỗi") : Exit Sub
        PrintLine(2, "                    KÕt Qu¶ KiÓm Tra TuyÕn ")
        ' Centres the name on column 31. A 10-character name gets 31-5=26 leading spaces.
        PrintLine(2, Space(CInt(31 - Fix((Len(txttenluoi.Text) / 2)))) & txttenluoi.Text)
        ' The class sets the limits. fh is printed as the allowed total length in km, fw as the
        ' arc-second allowance per square root of the point count, and fp as the denominator of
        ' the allowed relative closure. An unmatched class leaves all three at zero.
        If CboCapluoi.Text = "Hạng IV" Then
            fh = 10
            fw = 5
            fp = 25000
        End If
        If CboCapluoi.Text = "Cấp 1" Then
            fh = 5
            fw = 10
            fp = 10000
        End If
        If CboCapluoi.Text = "Cấp 2" Then
            fh = 3
            fw = 20
            fp = 5000
        End If
        If CboCapluoi.Text = "Kinh vĩ" Then
            fh = 0.6
            fw = 60
            fp = 2000
        End If
        m = 0
        ' Routes are columns of Bang3. Counting stops at the first column whose first three cells
        ' are not all filled, so columns after a gap are ignored.
        For i = 0 To Bang3.ColumnCount - 1
            If Bang3.Rows(0).Cells(i).Value <> Nothing And Bang3.Rows(1).Cells(i).Value <> Nothing And Bang3.Rows(2).Cells(i).Value <> Nothing Then
                m = m + 1
            Else
                Exit For
            End If
        Next
        For kk = 0 To m - 1
            k = 0
            st = ""
            ' Names are read down the column until the first empty cell, filling Tuyen from index
            ' 1.
            For j = 0 To Bang3.RowCount - 1
                If Bang3.Rows(j).Cells(kk).Value <> Nothing Then
                    Tendiem = Trim(Bang3.Rows(j).Cells(kk).Value.ToString)
                    st = st & ", " & Trim(Tendiem)
                    k = k + 1
                    Tuyen(k) = -1
                    For ii = 0 To nd - 1
                        If diem(ii).Ten = Tendiem Then Tuyen(k) = ii
                    Next
                    ' An unknown name ends the whole check, leaving the report closed but
                    ' incomplete.
                    If Tuyen(k) = -1 Then MsgBox("Không tìm thấy điểm " & Tendiem, MsgBoxStyle.Critical, "Thông báo lỗi") : FileClose(2) : Exit Sub
                Else
                    Exit For
                End If
            Next j
            ntuyen = k
            ' fx, fy, fs, TongS and Fa printed below are read after this call. The output
            ' multiplies them by 100 for cm and divides by 1000 for km.
            Kiemtratuyen()
            PrintLine(2, "     TuyÕn " & kk & ": " & st)
            PrintLine(2, "             - Sè ®iÓm trªn tuyÕn N = " & ntuyen)
            PrintLine(2, "             - Sai sè khÐp fx = " & VB6.Format(fx * 100, "0.00") & " (cm)")
            PrintLine(2, "             - Sai sè khÐp fy = " & VB6.Format(fy * 100, "0.00") & " (cm)")
            PrintLine(2, "             - Sai sè khÐp fs = " & VB6.Format(fs * 100, "0.00") & " (cm)")
            PrintLine(2, "             - Tæng chiÒu dai tuyÕn [S]= " & VB6.Format(TongS / 1000, "0.000") & " (km)")
            PrintLine(2, "             - Tæng chiÒu dai tuyÕn giíi h¹n [S]= " & VB6.Format(fh, "0.000") & " (km)")
            PrintLine(2, "             - Sai sè khÐp t­¬ng ®èi fs/[S]= 1/" & VB6.Format(TongS / fs, "00"))
            PrintLine(2, "             - Sai sè khÐp t­¬ng ®èi giíi h¹n fs/[S](gh)= 1/" & VB6.Format(fp, "00"))
            ' An Fa equal to False (zero) omits both azimuth lines. 648000/Pi turns radians into
            ' arc seconds, and the limit grows with Sqrt(ntuyen); for example, fw=10 with 9 points
            ' gives 30".
            If Fa <> False Then PrintLine(2, "             - Sai sè khÐp ph­¬ng vÞ Wh = " & VB6.Format(Fa * 648000 / Pi, "0.0") & Chr(34))
            If Fa <> False Then PrintLine(2, "             - Sai sè khÐp ph­¬ng vÞ giíi h¹n Wh(gh) = " & VB6.Format(fw * Sqrt(ntuyen), "0.0") & Chr(34) & " ")
        Next
        ' Str puts a space before a positive number, so a length of 2 means one digit and a "0" is
        ' prefixed. Day 5 gives " 5" and prints as 05.
        If Len(Str(DateAndTime.Day(Today))) = 2 Then xau1 = "0"
        If Len(Str(DateAndTime.Day(Today))) = 3 Then xau1 = ""
        If Len(Str(Month(Today))) = 2 Then xau2 = "0"
        If Len(Str(Month(Today))) = 3 Then xau2 = ""
        PrintLine(2, "         ==================================================" & Chr(13) & Chr(10))
        PrintLine(2, "                               Ngµy " & xau1 & DateAndTime.Day(Today) & " Th¸ng " & xau2 & Month(Today) & " N¨m " & Year(Today) & Chr(13) & Chr(10))
        PrintLine(2, "        Ng­êi  thùc  hiÖn   ®o :........................" & Chr(13) & Chr(10))
        PrintLine(2, "        Ng­êi tÝnh to¸n ghi sæ :........................" & Chr(13) & Chr(10))
        PrintLine(2, "        KÕt qu¶ ®­îc tÝnh to¸n b»ng phÇn mÒm CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & Chr(13) & Chr(10))
        PrintLine(2, "     ----------------------ooo0ooo -------------------------")
        FileClose(2)
        If MsgBox("Đã kiểm tra tuyến. Bạn có muốn xem kết quả không?", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "Thông báo") = MsgBoxResult.Yes Then
            sFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CalviMex\KQKTT.kt"
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.PlainText)
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " & sFile
            ' The report opens in frmDocument and this form is minimised.
            WindowState = FormWindowState.Minimized
        Else
            Exit Sub
        End If
    End Sub
End Class
