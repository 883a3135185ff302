' Builds a pre-adjustment summary report for a survey network as an RTF file named Khailuoc.doc,
' then offers to show it in frmDocument. The menu handler sizes the shared arrays, reads point
' names from the input grid and calls DocTriDo and TimDiemMoi before goc and canh are read. When
' Check1 is checked it tabulates each side with its two corrections. When angles exist it finds
' closed triangles among the measured angles, including triangles whose vertex angle was measured
' in two parts, and reports each misclosure in arcseconds with a Ferrero estimate of angle
' precision.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports Microsoft.Win32
Partial Friend Class frmBsmbtd
    Inherits System.Windows.Forms.Form
	
    Public Sub mnuKiemtrakhephinh_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuKiemtrakhephinh.Click
        Call Soluong()
        ' ReDim without Preserve clears earlier contents; each array gets count+1 slots, but the
        ' loops below only use indices 0 to count-1.
        ReDim goc(ngoc)
        ReDim canh(ncanh)
        ReDim pvi(npvi + 1)
        ReDim diem(sdg)

        ' Each of the first sdg grid rows must hold a value in column 0, since ToString is called
        ' on it before trimming.
        For i = 0 To sdg - 1
            diem(i).Ten = Trim(BangNhapdiemgoc.Rows(i).Cells(0).Value.ToString)
        Next i

        Call DocTriDo()
        Call TimDiemMoi()

        ' Slot 0 is never filled; triangles are stored from index 1 to dem, and tg below is this
        ' same array because VB names ignore case.
        Dim Tg(1) As Triangle  'Tam giác đo
        '---------------------------------------------------------------------------------------------
        'KHÁI LƯỢC LƯỚI ĐƯỜNG CHUYỀN
        'U1
        '  /\
        'u3/  \u2
        ' /    \
        '/______\
        'U3  u1   U2
        '--------------------------------------------------------------------------------------------
        'Tìm sai số khép của các tam giác đo và lưu ra một block
        FileOpen(3, "Khailuoc.doc", OpenMode.Output)
        '---------------------------------------------------------------------------------------------
        PrintLine(3, "{\rtf {\fonttbl {\f0\fswiss .VntimeH;}{\f1\fswiss .Vntime;}} \paperw11907\paperh16840\margl1418\margr1021\margt1134\margb1134 {\header \pard\qc {\field{\fldinst PAGE}}")
        ' The brace at the start closes the page-number header group opened on the previous line,
        ' and a new font group is opened for the title.
        PrintLine(3, "\par }{\f0\fs24 KÕt qu¶ tÝnh kh¸i l­îc l­íi tr­íc b×nh sai")
        Print(3, "\par")
        '---------------------------------------------------------------------------------------------
        '---------------------------------------------------------------------------------------------
        If Check1.CheckState = System.Windows.Forms.CheckState.Checked Then
            ' The side table is written only when Check1 is checked; the angle section below runs
            ' on its own test.
            PrintLine(3, "\par }\pard {\f1\fs24\ul KÕt qu¶ tÝnh kh¸i l­îc c¹nh tr­íc b×nh sai")
            PrintLine(3, "\par ")
            ' This row definition gives six bordered cells whose right edges sit at 750 to 8800
            ' twips, used by the header row.
            PrintLine(3, "\par }\trowd\trgaph108\trleft")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx3150")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4500")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5900")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx7300")
            PrintLine(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx8800")
            PrintLine(3, "\pard\qc\intbl {\f1\fs24 STT \cell \pard\qc\intbl Tªn c¹nh \par ®iÓm ®Çu - ®iÓm sau \cell ")
            PrintLine(3, "\pard\qc\intbl C¹nh ®o \par (m) \cell \pard\qc\intbl CC.Elip \par (m) \cell ")
            ' The last two header captions depend on the projection text; other values of
            ' CboPhepchieu write neither caption.
            If Trim(CboPhepchieu.Text) = "GAUSS" Then
                PrintLine(3, "\pard\qc\intbl CC.GAUSS \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell \pard\intbl \row ")
            End If
            If Trim(CboPhepchieu.Text) = "UTM 6*" Or Trim(CboPhepchieu.Text) = "UTM 3*" Then
                PrintLine(3, "\pard\qc\intbl CC.UTM \par (m) \cell \pard\qc\intbl C¹nh chiÕu \par (m) \cell \pard\intbl \row ")
            End If
            '---------------------------------------------------------------
            PrintLine(3, "\trowd \trgaph108\trleft")
            ' A second identical row definition applies to the data rows that follow the header.
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx750")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx3150")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx4500")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx5900")
            Print(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx7300")
            PrintLine(3, "\clbrdrt\brdrs \clbrdrl\brdrs \clbrdrb\brdrs \clbrdrr\brdrs \cellx8800")
            For i = 0 To ncanh - 1
                ' Each row after the first starts by closing the previous row with \row, so the
                ' last row is closed after the loop.
                If i = 0 Then Print(3, "\pard \qc\intbl ") Else Print(3, "\pard \intbl \row \pard \qc\intbl ")
                Print(3, VB6.Format(i + 1, "###") & " \cell \pard \qc\intbl " & canh(i).dd & "-" & canh(i).dc & " \cell \pard\qr\intbl ")
                ' The measured side is recovered by removing both corrections from canh(i).s; for
                ' example s = 1000.050, ds1 = 0.030, ds2 = 0.010 prints 1000.010.
                Print(3, VB6.Format(canh(i).s - ds1(i) - ds2(i), "##0.000") & " \cell \pard \qr\intbl ")
                PrintLine(3, VB6.Format(ds1(i), "##0.000") & " \cell \pard\qr\intbl " & VB6.Format(ds2(i), "#0.000") & "\cell \pard\qr\intbl " & VB6.Format(canh(i).s, "##0.000") & " \cell ")
            Next
            PrintLine(3, "\pard \intbl\row\pard ")
        End If
        '--------------------------------------------------------------------
        If ngoc <> 0 Then
            ' dem counts triangles stored in tg, which also grows by one slot per triangle.
            Dim dem As Short = 0
            Dim m As Short
            Dim t, t1 As Short
            '--------------------------------------------------------------------------
            For i = 0 To ngoc - 1
                ' jj is the angle standing at goc(i).dp, with the same two neighbours, and 0 marks
                ' "not found".
                ' 0 is a valid angle index, so -1 marks an angle not found.
                jj = -1
                For j = 0 To ngoc - 1
                    ' For angle A-B-C (dt, dg, dp), this matches the angle at vertex C running
                    ' from B back to A; setting j to ngoc ends the loop after the first match.
                    If goc(j).dt = goc(i).dg And goc(j).dg = goc(i).dp And goc(j).dp = goc(i).dt Then
                        jj = j : j = ngoc
                    End If
                Next j
                kk = -1
                For k = 0 To ngoc - 1
                    ' kk is the angle at vertex A running from C to B, the third corner of the
                    ' same triangle.
                    If goc(k).dt = goc(i).dp And goc(k).dg = goc(i).dt And goc(k).dp = goc(i).dg Then
                        kk = k : k = ngoc
                    End If
                Next k
                '--------------------------------------------------------
                m = -1 : t = -1
                ' The angle at C was not measured whole, so it is looked for as two angles at C:
                ' one from B to some point X, and one from X to A.
                If jj = -1 And kk <> -1 Then
                    For j = 0 To ngoc - 1
                        If goc(j).dt = goc(i).dg And goc(j).dg = goc(i).dp Then
                            For k = 0 To ngoc - 1
                                If goc(k).dt = goc(j).dp And goc(k).dg = goc(j).dg And goc(k).dp = goc(i).dt Then
                                    m = j : t = k : j = ngoc : k = ngoc
                                End If
                            Next k
                        End If
                    Next j
                    If m <> -1 And t <> -1 Then
                        For t1 = 1 To dem
                            ' And binds tighter than Or, so this tests all six orderings of the
                            ' three vertex names and skips a triangle already stored.
                            If tg(t1).Dinh1 = goc(i).dt And tg(t1).Dinh2 = goc(i).dg And tg(t1).Dinh3 = goc(i).dp Or tg(t1).Dinh1 = goc(i).dg And tg(t1).Dinh2 = goc(i).dp And tg(t1).Dinh3 = goc(i).dt Or tg(t1).Dinh1 = goc(i).dp And tg(t1).Dinh2 = goc(i).dt And tg(t1).Dinh3 = goc(i).dg Or tg(t1).Dinh1 = goc(i).dt And tg(t1).Dinh2 = goc(i).dp And tg(t1).Dinh3 = goc(i).dg Or tg(t1).Dinh1 = goc(i).dg And tg(t1).Dinh2 = goc(i).dt And tg(t1).Dinh3 = goc(i).dp Or tg(t1).Dinh1 = goc(i).dp And tg(t1).Dinh2 = goc(i).dg And tg(t1).Dinh3 = goc(i).dt Then GoTo BoQua1
                        Next t1
                        dem = dem + 1 : ReDim Preserve tg(UBound(tg) + 1)
                        tg(dem).Dinh1 = goc(i).dt
                        tg(dem).Dinh2 = goc(i).dg
                        tg(dem).Dinh3 = goc(i).dp
                        ' The four radian angles should sum to PI; 648000/PI converts radians to
                        ' arcseconds, so an excess of 0.00001 rad gives about 2.06".
                        tg(dem).W = (goc(i).rad + goc(m).rad + goc(t).rad + goc(kk).rad - PI) * 648000 / PI
                    End If
                End If
BoQua1:
                '---------------------------------------------------------------------------
                m = -1 : t = -1
                ' Mirror case: the angle at A is missing as a whole, so two angles at A, from C to
                ' X and from X to B, stand in for it.
                If jj <> -1 And kk = -1 Then
                    For j = 0 To ngoc - 1
                        If goc(j).dt = goc(i).dp And goc(j).dg = goc(i).dt Then
                            For k = 0 To ngoc - 1
                                If goc(k).dt = goc(j).dp And goc(k).dg = goc(j).dg And goc(k).dp = goc(i).dg Then
                                    m = j : t = k : j = ngoc : k = ngoc
                                End If
                            Next k
                        End If
                    Next j
                    If m <> -1 And t <> -1 Then
                        For t1 = 1 To dem
                            If tg(t1).Dinh1 = goc(i).dt And tg(t1).Dinh2 = goc(i).dg And tg(t1).Dinh3 = goc(i).dp Or tg(t1).Dinh1 = goc(i).dg And tg(t1).Dinh2 = goc(i).dp And tg(t1).Dinh3 = goc(i).dt Or tg(t1).Dinh1 = goc(i).dp And tg(t1).Dinh2 = goc(i).dt And tg(t1).Dinh3 = goc(i).dg Or tg(t1).Dinh1 = goc(i).dt And tg(t1).Dinh2 = goc(i).dp And tg(t1).Dinh3 = goc(i).dg Or tg(t1).Dinh1 = goc(i).dg And tg(t1).Dinh2 = goc(i).dt And tg(t1).Dinh3 = goc(i).dp Or tg(t1).Dinh1 = goc(i).dp And tg(t1).Dinh2 = goc(i).dg And tg(t1).Dinh3 = goc(i).dt Then GoTo BoQua2
                        Next t1
                        dem = dem + 1 : ReDim Preserve tg(UBound(tg) + 1)
                        tg(dem).Dinh1 = goc(i).dt
                        tg(dem).Dinh2 = goc(i).dg
                        tg(dem).Dinh3 = goc(i).dp
                        tg(dem).W = (goc(i).rad + goc(m).rad + goc(t).rad + goc(jj).rad - PI) * 648000 / PI
                    End If
                End If
BoQua2:
                '---------------------------------------------------------------------------
                If i <> 0 And jj <> -1 And kk <> -1 Then
                    For t1 = 1 To dem
                        If tg(t1).Dinh1 = goc(i).dt And tg(t1).Dinh2 = goc(i).dg And tg(t1).Dinh3 = goc(i).dp Or tg(t1).Dinh1 = goc(i).dg And tg(t1).Dinh2 = goc(i).dp And tg(t1).Dinh3 = goc(i).dt Or tg(t1).Dinh1 = goc(i).dp And tg(t1).Dinh2 = goc(i).dt And tg(t1).Dinh3 = goc(i).dg Or tg(t1).Dinh1 = goc(i).dt And tg(t1).Dinh2 = goc(i).dp And tg(t1).Dinh3 = goc(i).dg Or tg(t1).Dinh1 = goc(i).dg And tg(t1).Dinh2 = goc(i).dt And tg(t1).Dinh3 = goc(i).dp Or tg(t1).Dinh1 = goc(i).dp And tg(t1).Dinh2 = goc(i).dg And tg(t1).Dinh3 = goc(i).dt Then GoTo BoQua3
                    Next t1
                    dem = dem + 1 : ReDim Preserve tg(UBound(tg) + 1)
                    tg(dem).Dinh1 = goc(i).dt
                    tg(dem).Dinh2 = goc(i).dg
                    tg(dem).Dinh3 = goc(i).dp
                    ' Three measured angles; the misclosure is their sum minus 180 degrees, in
                    ' arcseconds.
                    tg(dem).W = (goc(i).rad + goc(jj).rad + goc(kk).rad - PI) * 648000 / PI
                End If
                '--------------------------------------------------------------------------------------------------------------------------------------------
BoQua3:
            Next i
            '--------------------------------------------------------------------------------------------
            PrintLine(3, "\par }\pard {\f1\fs24\ul KÕt qu¶ tÝnh sai sè khÐp tam gi¸c tr­íc b×nh sai")
            PrintLine(3, "\par ")
            PrintLine(3, "\par }\trowd\trgaph108\trleft-108")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4000")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5200")
            ' Chr(34) writes a double quote as the arcsecond mark in the caption.
            Print(3, "\pard \qc\intbl {\f1\fs24 STT \cell \ Tam gi¸c \cell \ Sai sè khÐp (" & Chr(34) & ")\cell \row ")
            Print(3, "\trowd \trgaph108\trleft-108 ")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx750")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx4000")
            Print(3, "\clbrdrt\brdrs\clbrdrl\brdrs\clbrdrb\brdrs\clbrdrr\brdrs\cellx5200")
            '----------------------------------------------------------------------------------------
            Dim sososai As Double = 0
            ' With no triangles found, only the header row is written and the division below is
            ' avoided.
            If dem <> 0 Then
                For i = 1 To dem
                    If i = 1 Then
                        Print(3, "\pard \qc\intbl ")
                    Else
                        Print(3, "\pard \intbl \row \pard \qc\intbl ")
                    End If
                    Print(3, VB6.Format(i, "###") & " \cell \qc\intbl ")
                    Print(3, tg(i).Dinh1 & "  -  " & tg(i).Dinh2 & "  -  " & tg(i).Dinh3 & " \cell \qr\intbl ")
                    PrintLine(3, VB6.Format(tg(i).W, "0.00") & " \cell ")
                    sososai = sososai + (tg(i).W * tg(i).W)
                Next i
                Print(3, "\pard \intbl\row\pard ")
                ' Ferrero's formula divides the sum of squared misclosures by three times the
                ' triangle count; misclosures 3" and -4" give sqrt(25/6) = 2.04".
                sososai = Sqrt(sososai / (3 * dem))
                PrintLine(3, "\par }\pard {\f1\fs24 Sai sè ®o gãc tÝnh theo Ferero : w = " & VB6.Format(sososai, "0.00") & "''")
                PrintLine(3, "\par ")
            End If
        End If
        '--------------------------------------------------------------------------------------------
        Dim Ngoithon As String = ""
        Dim Gocthon As String = ""
        Dim Dinhmoi As String = ""
        Dim x1 As Integer = 0
        Dim B(1) As Double
        Dim Dinh(1) As String
        ' For each of the first nd points, this keeps the dt and dg of the last angle whose vertex
        ' is that point; a later match overwrites an earlier one.
        For i = 0 To nd - 1
            '-----------------------------------------------
            For j = 0 To ngoc - 1
                If goc(j).dg = diem(i).Ten Then
                    Ngoithon = goc(j).dt
                    Gocthon = goc(j).dg
                End If
            Next
        Next

        ' The two braces close the last open group and the outer {\rtf group started in the first
        ' line written.
        PrintLine(3, "\par }}")

        ' The file must be closed before LoadFile reads it back, so it is fully written to disk.
        FileClose(3)
        If MsgBox("Đã tính khái lược. Bạn có muốn xem kết quả không?", vbYesNo + vbInformation, "Thông báo") = vbYes Then
            'XU LY CHO HIEN THI VAN BAN
            sFile = "Khailuoc.doc"
            ' The file carries a .doc name but holds RTF, so it is loaded with the RichText stream
            ' type.
            frmDocument.rtfText.LoadFile(sFile, RichTextBoxStreamType.RichText)
            ' The window title shows the application's major and minor version followed by the
            ' file name.
            frmDocument.Text = "CalviMex " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " - Đang mở tệp " + sFile
        End If
    End Sub

    
End Class
