' Shared string helpers and module-wide state. TachXau and TachChuoi split text into the shared
' MangXau array, which callers read after the call. The other functions trim, count and convert
' strings, including building RTF escapes with the help of CHexToDec.
Imports System.Runtime.InteropServices
Imports VB = Microsoft.VisualBasic
Module mdString
    Public sFile As String
    Public GridName As Grid = New Grid
    Public dH As Double
    Public TraiPhai As Short
    Public Tentudong As String
    Public Kieutudong As Integer
    Public Coloi As Boolean
    ''' <summary>
    ''' TachXau and TachChuoi write their output here, and each call replaces the previous result,
    ''' so read it before the next split.
    ''' </summary>
    Public MangXau() As String
    Public dong As String
    Public SelText As String
    Public Const Pi As Double = 3.14159265358979
    ''' <summary>
    ''' Arcseconds per radian, that is 180 × 3600 / Pi.
    ''' </summary>
    Public Const ro As Double = 206264.806247097
    Public Const AllStr As String = "0123456789ABCDEFGHIJKLMNOPQRSTUVWXYZ"
    Public FormatFile As String
    Public Sub TachXau(ByRef Xau As String)
        Dim chuoi As String
        Dim socot As Integer, lan As Integer
        Dim xcot() As String
        ' Tabs and commas become spaces and runs of spaces collapse, so "1,2\t\t3" ends as "1 2 3"
        ' and splits into {"1","2","3"}. Trim runs first and removes only spaces, so a leading tab
        ' or comma leaves an empty first element.
        chuoi = Trim(Xau)
        Do Until InStr(chuoi, vbTab) = 0
            chuoi = Replace(chuoi, vbTab, " ")
        Loop
        Do Until InStr(chuoi, ",") = 0
            chuoi = Replace(chuoi, ",", " ")
        Loop
        ' Each Replace only halves a run of spaces, so the loop repeats until no double space is
        ' left.
        Do Until InStr(chuoi, "  ") = 0
            chuoi = Replace(chuoi, "  ", " ")
        Loop
        MangXau = Split(chuoi, " ")
        Exit Sub
    End Sub
    Public Sub TachChuoi(ByVal Chuoi As String)
        ' Builds "a,b,c" from "abc" and then splits on the commas, so MangXau gets one element per
        ' character; an empty input gives a single empty element.
        Dim a As String = ""
        Dim i As Integer = 0
        Do While i < Chuoi.Length
            If a = "" Then
                a = Chuoi.Substring(i, 1)
            Else
                a = a + "," + Chuoi.Substring(i, 1)
            End If
            i = i + 1
        Loop
        MangXau = a.Split(","c)
    End Sub
    Public Function gLeft(ByVal Str As String, ByVal Length As Integer) As String
        ' Resume Next means a Length longer than the string makes Substring throw, and the
        ' function then returns Nothing instead of raising an error.
        On Error Resume Next
        gLeft = Str.Substring(0, Length)
    End Function
    Public Function gRight(ByVal Str As String, ByVal Length As Integer) As String
        ' Takes the last Length characters, e.g. "abcd" with 2 gives "cd"; a Length longer than
        ' the string returns Nothing.
        On Error Resume Next
        Dim NewStr As String
        NewStr = Str.Substring(Str.Length - Length)
        gRight = NewStr
    End Function
    Public Function UnicodeToRTF(ByVal sUni As String) As String
        Dim sOutput As String
        Dim i As Long
        sOutput = ""
        For i = 1 To Len(sUni)
            If AscW(Mid(sUni, i, 1)) > 255 Then
                sOutput = sOutput & "\u" & (AscW(Mid(sUni, i, 1)) - If(AscW(Mid(sUni, i, 1)) > 32767, 65536, 0)) & "?"
            ElseIf AscW(Mid(sUni, i, 1)) < 0 Then
                sOutput = sOutput & "\u" & CHexToDec(Hex(AscW(Mid(sUni, i, 1)))) & "?"
            Else
                sOutput = sOutput & Mid(sUni, i, 1)
            End If
        Next i
        sOutput = Replace(sOutput, vbCrLf, "\par ")
        UnicodeToRTF = sOutput
    End Function
    Private Function CHexToDec(ByVal NumBin) As Double
        Dim sBin As String, sOutput As Double
        Dim i As Long
        Dim r As String
        sBin = NumBin
        sOutput = 0
        ' Walks the hex digits from the right and weights each by 16^(i-1), so "1F" gives 15 × 1 +
        ' 1 × 16 = 31. Letters must be uppercase, as Hex produces them.
        For i = 1 To Len(sBin)
            r = Mid(sBin, Len(sBin) - i + 1, 1)
            If r = "A" Then r = 10
            If r = "B" Then r = 11
            If r = "C" Then r = 12
            If r = "D" Then r = 13
            If r = "E" Then r = 14
            If r = "F" Then r = 15
            If Val(r) <> 0 Then
                sOutput = sOutput + r * 16 ^ (i - 1)
            End If
        Next i
        CHexToDec = sOutput
    End Function
    Public Function GetFileNameFromPath(ByVal FullPath As String) As String
        ' InStrRev gives the 1-based position of the last backslash, and as a 0-based Substring
        ' start that begins just after it. "C:\a\b.txt" gives 5 and returns "b.txt"; a path with
        ' no backslash comes back whole.
        GetFileNameFromPath = FullPath.Substring(InStrRev(FullPath, "\"))
    End Function
    Public Function CharCount(ByVal OrigString As String, ByVal Chars As String, Optional CaseSensitive As Boolean = False) As Long
        ' Count all occurrences of some string in the given text
        ' (may be use also for count one Character...)

        Dim sTmp As String, lResult As Long
        Dim i As Long, l As Long, lLen As Long, lLen2 As Long
        Dim compMode As Byte

        With OrigString

            If OrigString = "" Then Exit Function

            lLen = Len(OrigString)
            lLen2 = Len(Chars)
            ' This is the last start position where Chars still fits. Matches may overlap, so
            ' "aaa" contains "aa" twice.
            l = lLen - lLen2 + 1
            compMode = IIf(CaseSensitive, CompareMethod.Binary, CompareMethod.Text)

            For i = 1 To l
                sTmp = Mid$(OrigString, i, lLen2)
                If StrComp(sTmp, Chars, compMode) = 0 Then lResult = lResult + 1
            Next

            CharCount = lResult
        End With

    End Function
    Public Sub Set_Range_Value(ByVal tSheet As Object, ByVal Column_Label As String, ByVal Row_Num As Integer, ByVal tValue As Object)
        Dim tRange As String
        ' Builds an A1-style address, so "B" and 7 give "B7", then assigns the value through late
        ' binding on the sheet object.
        tRange = Column_Label & CStr(Row_Num)
        tSheet.Range(tRange).Value = tValue
    End Sub

    ''' <summary>True when a grid cell holds a value: an empty or cleared cell holds Nothing or DBNull.</summary>
    Friend Function CoGiatri(ByVal v As Object) As Boolean
        Return Not IsDBNull(v) AndAlso v <> Nothing
    End Function

    ''' <summary>The number in a grid cell typed with "." or "," as the decimal point: Val reads only "."
    ''' whatever the culture, so a comma is turned into "." first. "1234.5" and "1234,5" both give
    ''' 1234.5; text that does not start with a number gives 0, not an error.</summary>
    Friend Function DocSo(ByVal v As Object) As Double
        Return Val(Replace(CStr(v), ",", "."))
    End Function

End Module
