' Lets the user pick the TTC baseline-processing and 3D-adjustment HTML reports and a report
' folder, then parses the baseline report into the shared canh array of Edge records. Picking a
' vector report also scans every .htm/.html file in its folder and fills both path boxes from the
' headers it finds. ReadVectorProcessTTC reads its path from txtPathVectorProcessTTC and strips
' tag attributes with Catchuoigiua2tu so each cell starts with a fixed marker. It then extracts
' station names, DX/DY/DZ, ratio and RMS, orients each edge and sorts the list. dc maps two
' station names to the shared indices id and ic.
Imports VB = Microsoft.VisualBasic
Imports System.Text
Imports System.IO
Imports GMap.NET
Imports GMap.NET.WindowsForms
Imports GMap.NET.WindowsForms.Markers
Imports GMap.NET.MapProviders

Partial Public Class frmBientapGPS
    Inherits System.Windows.Forms.Form

    Private Sub btVectorProcessTTC_Click(sender As Object, e As EventArgs) Handles btVectorProcessTTC.Click
        ' Any error, such as an unreadable file in the folder, is skipped and execution moves on
        ' to the next statement.
        On Error Resume Next
        With DlgCommonDialogOpen
            .Title = "Mở tệp kết quả giải cạnh phần mềm TTC"
            .Filter = "Tệp kết quả giải cạnh (*.htm)|*.htm|Tệp kết quả giải cạnh (*.html)|*.html|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        If DlgCommonDialogOpen.FileName = "" Then Exit Sub

        txtPathVectorProcessTTC.Text = DlgCommonDialogOpen.FileName
        File1.Path = System.IO.Path.GetDirectoryName(DlgCommonDialogOpen.FileName)
        File1.Pattern = "*.htm;*.html"
        ' Each file is read whole on file number 2. When several files contain a header, the last
        ' one listed fills the box, so the file the user picked can be replaced.
        For i = 0 To File1.Items.Count - 1
            dong = ""
            FileOpen(2, File1.Path & "\" & File1.Items(i).ToString, OpenMode.Input)
            dong = InputString(2, LOF(2))
            If InStr(dong, "Postprocessing Report <br>", CompareMethod.Text) > 0 Then
                txtPathVectorProcessTTC.Text = File1.Path & "\" & File1.Items(i).ToString
            End If
            If InStr(dong, "3D Network Adjustment<br>", CompareMethod.Text) > 0 Then
                txtPath3DAdjustmentTTC.Text = File1.Path & "\" & File1.Items(i).ToString
            End If
            FileClose(2)
        Next i
        ' The report folder defaults to the folder of the chosen file.
        txtPathReportTTC.Text = File1.Path
    End Sub
    Private Sub bt3DAdjustmentTTC_Click(sender As Object, e As EventArgs) Handles bt3DAdjustmentTTC.Click
        On Error Resume Next
        With DlgCommonDialogOpen
            .Title = "Mở tệp kết quả bình sai phần mềm TTC"
            .Filter = "Tệp kết quả bình sai (*.htm)|*.htm|Tệp kết quả bình sai (*.html)|*.html|Tất cả tệp ( *.* )|*.*"
            .FilterIndex = 1
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        If DlgCommonDialogOpen.FileName = "" Then Exit Sub

        txtPath3DAdjustmentTTC.Text = DlgCommonDialogOpen.FileName
    End Sub
    Private Sub btSearchPathReport_Click(sender As Object, e As EventArgs) Handles btPathReportTTC.Click
        If FolderBrowserDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK AndAlso Not FolderBrowserDialog1.SelectedPath = "" Then
            txtPathReportTTC.Text = FolderBrowserDialog1.SelectedPath
        End If
    End Sub
    ''' <summary>
    ''' Removes what lies between each Chuoidau and the next Chuoicuoi, keeping both delimiters; the
    ''' search ignores case. For "&lt;td a&gt;1&lt;/td&gt;" with "&lt;td" and "&gt;", dau=1, cuoi=6
    ''' and the length is 6-1-3=2, so " a" is removed, giving "&lt;td&gt;1&lt;/td&gt;". Replace
    ''' removes that text everywhere in the string, not only at this match.
    ''' </summary>
    Function Catchuoigiua2tu(ByVal Chuoigoc As String, ByVal Chuoidau As String, ByVal Chuoicuoi As String) As String
        Dim dau, cuoi, n As Long
        Dim sk As Long
        Dim Chuoixoa As String
        sk = 1
        n = Len(Chuoidau)
        Do
            dau = InStr(sk, Chuoigoc, Chuoidau, CompareMethod.Text)
            cuoi = InStr(dau + 1, Chuoigoc, Chuoicuoi, CompareMethod.Text)
            If dau = 0 Then Exit Do
            ' A delimiter pair with nothing between it, such as "<a>", gives length 0, and nothing
            ' is removed.
            If cuoi - dau - n > 0 Then
                Chuoixoa = Mid(Chuoigoc, dau + n, cuoi - dau - n)
                Chuoigoc = Chuoigoc.Replace(Chuoixoa, "")
            End If
            sk = dau + n
        Loop Until dau = 0
        Return Chuoigoc
    End Function
    ''' <summary>
    ''' Same scan, but the delimiters are removed along with the text between them.
    ''' </summary>
    Function Catchuoikepgiua(ByVal Chuoigoc As String, ByVal Chuoidau As String, ByVal Chuoicuoi As String) As String
        Dim dau, cuoi, n As Long
        Dim sk As Long
        Dim Chuoixoa As String
        sk = 1
        n = Len(Chuoidau)
        Do
            dau = InStr(sk, Chuoigoc, Chuoidau, CompareMethod.Text)
            cuoi = InStr(dau + 1, Chuoigoc, Chuoicuoi, CompareMethod.Text)
            If dau = 0 Then Exit Do
            If cuoi - dau - n > 0 Then
                Chuoixoa = Chuoidau & Mid(Chuoigoc, dau + n, cuoi - dau - n) & Chuoicuoi
                Chuoigoc = Chuoigoc.Replace(Chuoixoa, "")
            End If
            sk = dau + n
        Loop Until dau = 0
        Return Chuoigoc
    End Function
    ''' <summary>
    ''' id and ic take the first match in diem(0..ndiem-1). A name that is not found leaves the
    ''' earlier value in place.
    ''' </summary>
    Private Sub dc(ByRef Diemdau As String, ByRef Diemcuoi As String)
        For k = 0 To ndiem - 1
            If diem(k).Ten = Diemdau Then
                id = k
                Exit For
            End If
        Next k
        For k = 0 To ndiem - 1
            If diem(k).Ten = Diemcuoi Then
                ic = k
                Exit Sub
            End If
        Next k
    End Sub
    Private Sub ReadVectorProcessTTC()
        ' This local dc is a character position and hides the method dc inside this sub.
        Dim dc As Long
        Dim dd, dcth As Long
        Dim i1, i2, i3, j1, j2, j3, k1, k2, k3, m As Long
        ' Mở tệp kết quả giải mạng lưới từ phần mềm TTc
        FileOpen(1, txtPathVectorProcessTTC.Text, OpenMode.Input)
        ' Lines are joined with no separator, so the markers below can span the original line
        ' breaks.
        XauBuilder.Length = 0
        While Not EOF(1)
            dong = LineInput(1)
            XauBuilder.Append(dong)
        End While
        FileClose(1)
        ProgressBar1.Value = 5
        XauString = XauBuilder.ToString
        XauString = Catchuoigiua2tu(XauString, "<table", ">")
        ProgressBar1.Value = 10
        XauString = Catchuoigiua2tu(XauString, "<td", ">")
        ProgressBar1.Value = 15
        XauString = Catchuoigiua2tu(XauString, "<a", ">")
        ' The added spaces create unique markers. "<td>  </td><td> <a>" is 19 characters and comes
        ' before the first station, and "</a> </td><td> <a>" is 18 characters and comes before the
        ' second station. Those lengths match the +19 and +18 offsets used below.
        XauString = XauString.Replace("<td></td><td><a>", "<td>  </td><td> <a>")

        XauString = XauString.Replace("</a></td><td><a>", "</a> </td><td> <a>")
        ProgressBar1.Value = 25
        Do
            ' m starts at 0, so the first search starts at position 1. Each later pass resumes
            ' after the previous RMS value.
            dd = InStr(m + 1, XauString, "<td>  </td><td> <a>", CompareMethod.Text)
            dcth = InStr(dd + 1, XauString, "</a> </td><td> <a>", CompareMethod.Text)
            dc = InStr(dcth + 1, XauString, "</a>", CompareMethod.Text)

            ' The vector text follows the first "</td><td>" after "Baseline Vector". DX runs up to
            ' the next "m", and DY and DZ each start after a "/".
            j1 = InStr(dc + 1, XauString, "Baseline Vector", CompareMethod.Text)
            j1 = InStr(j1 + 1, XauString, "</td><td>", CompareMethod.Text)
            j2 = InStr(j1 + 1, XauString, "m", CompareMethod.Text)
            j3 = InStr(j2 + 1, XauString, "/", CompareMethod.Text)
            k1 = InStr(j3 + 1, XauString, "m", CompareMethod.Text)
            k2 = InStr(k1 + 1, XauString, "/", CompareMethod.Text)
            k3 = InStr(k2 + 1, XauString, "m", CompareMethod.Text)

            ' The ratio follows the 5-character "Ratio" and ends at the "&nbsp;" after it. The RMS
            ' follows "RMS:" and is divided by 1000.
            i1 = InStr(dc + 1, XauString, "Ratio", CompareMethod.Text)
            i2 = InStr(i1 + 1, XauString, "&nbsp;", CompareMethod.Text)
            i3 = InStr(i2 + 1, XauString, "RMS:", CompareMethod.Text)
            m = InStr(i3 + 1, XauString, "&nbsp;", CompareMethod.Text)
            If dd <> 0 Then
                ' canh grows by one per baseline, so it must already be dimensioned before this
                ' call.
                ReDim Preserve canh(UBound(canh) + 1)
                ncanhdo = ncanhdo + 1
                canh(ncanhdo - 1).dd = Mid(XauString, dd + 19, dcth - dd - 19)
                canh(ncanhdo - 1).dc = Mid(XauString, dcth + 18, dc - dcth - 18)
                canh(ncanhdo - 1).DX = Val(Mid(XauString, j1 + 9, j2 - j1 - 9))
                canh(ncanhdo - 1).DY = Val(Mid(XauString, j3 + 1, k1 - j1 - 1))
                canh(ncanhdo - 1).DZ = Val(Mid(XauString, k2 + 1, k3 - k2 - 1))

                canh(ncanhdo - 1).RATIO = Val(Mid(XauString, i1 + 5, i2 - i1 - 5))
                canh(ncanhdo - 1).RMS = Val(Mid(XauString, i3 + 4, m - i3 - 4)) / 1000
            Else
                Exit Do
            End If

        Loop Until dd = 0
        ProgressBar1.Value = 30
        For i = 0 To ncanhdo - 1
            ' Each edge is oriented so that dd is less than dc as a string. Swapping the ends
            ' negates the vector, so B→A with DX=5 becomes A→B with DX=-5.
            If canh(i).dd > canh(i).dc Then
                Dim stemp As String
                stemp = canh(i).dd
                canh(i).dd = canh(i).dc
                canh(i).dc = stemp
                canh(i).DX = -canh(i).DX
                canh(i).DY = -canh(i).DY
                canh(i).DZ = -canh(i).DZ
            End If
        Next i
        ' Exchange sort on the joined names dd & dc, so repeated baselines between the same pair
        ' end up next to each other.
        For i = 0 To ncanhdo - 2
            For j = i + 1 To ncanhdo - 1
                If canh(i).dd + canh(i).dc > canh(j).dd + canh(j).dc Then
                    Dim etemp As Edge
                    etemp = canh(i)
                    canh(i) = canh(j)
                    canh(j) = etemp
                End If
            Next j
        Next i
        ProgressBar1.Value = 35
    End Sub
End Class
