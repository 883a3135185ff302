''' <summary>
''' Module-wide state and string helpers. The helpers split a line into the public MangXau array,
''' take left or right substrings without raising errors, write characters above 255 as RTF escapes,
''' count occurrences of a substring, pull a file name from a path and write a value into a
''' late-bound worksheet range. TachXau and TachChuoi return nothing and overwrite MangXau, so
''' callers must read it before the next split. The other routines stand alone.
''' </summary>
Module mdString
    Public GridName As New Grid
    Public StartTime As Date
    Public StopTime As Date
    Public sFile As String
    Public dH As Double
    Public TraiPhai As Int16
    Public Coloi As Boolean
    Public Tentudong As String
    Public Kieutudong As Integer
    ''' <summary>
    ''' Output of TachXau and TachChuoi; each call replaces the whole array.
    ''' </summary>
    Public MangXau() As String
    Public dong As String
    Public SelText As String
    Public FormatFile As String
    Public Const Pi As Double = 3.14159265358979
    ''' <summary>
    ''' Seconds of arc per radian (180 × 3600 / π).
    ''' </summary>
    Public Const ro As Double = 206264.806247097
    Public Const AllStr = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    'Tách xâu thành các thành phần theo mảng xác định , phân cách theo dấu phẩy hay khoảng trống
    Public Sub TachXau(ByRef Xau As String)
        ' Tabs and commas become spaces and runs of spaces shrink to one, so "1,,2" becomes "1
        ' 2", then "1 2", then {"1","2"}. A comma at either end survives Trim as a space and
        ' yields an empty first or last element.
        Dim TamXau As String
        TamXau = Trim(Xau)
        While InStr(TamXau, vbTab)
            TamXau = Replace(TamXau, vbTab, " ")
        End While
        While InStr(TamXau, ",")
            TamXau = Replace(TamXau, ",", " ")
        End While
        While InStr(TamXau, "  ")
            TamXau = Replace(TamXau, "  ", " ")
        End While
        MangXau = Split(TamXau, " ")
    End Sub
    'Tách xâu thành các thành phần từng ký tự một
    Public Sub TachChuoi(ByVal Chuoi As String)
        ' Joins the characters with commas and splits on commas, so each element is one character.
        ' A comma inside Chuoi yields empty elements instead, and an empty Chuoi gives one empty
        ' element.
        Dim i As Integer
        Dim s As String
        s = ""
        i = 0
        Do While i < Chuoi.Length
            If s = "" Then
                s = Chuoi.Substring(i, 1)
            Else
                s = s & "," & Chuoi.Substring(i, 1)
            End If

            i = i + 1
        Loop

        MangXau = s.Split(",")
    End Sub
    Public Function gLeft(ByVal Str As String, ByVal Length As Integer) As String
        ' When Length exceeds the string, Substring raises, the error is swallowed and Nothing is
        ' returned.
        On Error Resume Next
        gLeft = Str.Substring(0, Length)
    End Function
    Public Function gRight(ByVal Str As String, ByVal Length As Integer) As String
        On Error Resume Next
        gRight = Str.Substring(Str.Length - Length)
    End Function
    Public Function UnicodeToRTF(ByVal sUni As String) As String
        Dim i As Long
        Dim sOut As String

        sOut = ""
        For i = 1 To Len(sUni)
            If AscW(Mid$(sUni, i, 1)) > 255 Then
                sOut = sOut & "\u" & (AscW(Mid$(sUni, i, 1)) - If(AscW(Mid$(sUni, i, 1)) > 32767, 65536, 0)) & "?"
            ElseIf AscW(Mid$(sUni, i, 1)) < 0 Then
                sOut = sOut & "\u" & CHexToDec(Hex(AscW(Mid$(sUni, i, 1)))) & "?"
            Else
                sOut = sOut & Mid$(sUni, i, 1)
            End If
        Next
        sOut = Replace(sOut, vbCrLf, "\par ")
        UnicodeToRTF = sOut
    End Function
    Private Function CHexToDec(ByVal NumBin) As Double
        ' chuyen so Hexa ve num
        Dim DBin As String, NumDec As Double
        Dim i As Long
        DBin = NumBin
        NumDec = 0
        ' Reads digits from the right with weight 16^(i−1), so "1F" gives 15 + 1×16 = 31.
        For i = 1 To Len(DBin)
            Dim DABC As String
            DABC = Mid$(DBin, Len(DBin) - i + 1, 1)
            If DABC = "A" Then DABC = 10
            If DABC = "B" Then DABC = 11
            If DABC = "C" Then DABC = 12
            If DABC = "D" Then DABC = 13
            If DABC = "E" Then DABC = 14
            If DABC = "F" Then DABC = 15
            If Val(DABC) Then NumDec = NumDec + DABC * 16 ^ (i - 1)
        Next i
        CHexToDec = NumDec
    End Function
    Public Function GetFileNameFromPath(ByVal FullPath As String) As String
        ' InStrRev returns the 1-based position of the last backslash, which as a 0-based start is
        ' the next character: "C:\a\b.txt" gives 5 and "b.txt". With no backslash the whole path
        ' comes back.
        GetFileNameFromPath = FullPath.Substring(InStrRev(FullPath, "\"))
    End Function

    Public Function CharCount(ByVal OrigString As String, ByVal Chars As String, _
       Optional ByVal CaseSensitive As Boolean = False) As Long

        Dim Count As Long, SubStr As String, Length As Long
        Dim LenC As Long, SearchEnd As Long, CompMode As Byte
        Dim i As Long

        Select Case OrigString
            Case "": Exit Function
            Case Else

                Length = Len(OrigString)
                LenC = Len(Chars)
                ' Overlapping matches each count, so "aa" in "aaa" is found at 1 and 2, giving 2.
                SearchEnd = Length - LenC + 1
                CompMode = IIf(CaseSensitive, vbBinaryCompare, vbTextCompare)
                For i = 1 To SearchEnd
                    SubStr = Mid$(OrigString, i, LenC)
                    If StrComp(SubStr, Chars, CompMode) = 0 Then Count = Count + 1
                Next i
                'если искомая подстрока не была найдена, то функция
                'возвратит 0
                CharCount = Count
        End Select
    End Function
    ''' <summary>
    ''' Late-bound, so tSheet must expose Range by address; column "B" and row 3 write to "B3".
    ''' </summary>
    Public Sub Set_Range_Value(ByVal tSheet As Object, ByVal Column_Label As String, ByVal Row_Num As Integer, ByVal tValue As Object)
        Dim Range_Name As String
        Range_Name = Column_Label & Row_Num

        tSheet.Range(Range_Name).Value = tValue

    End Sub


End Module
