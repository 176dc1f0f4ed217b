' Text-handling worksheet functions. The public functions read arguments through RngorStr, return
' #N/A for missing required text, and pass the work to private Shared helpers. The helpers split
' text by a cascade of separators, look up intervals, produce GB2312 area-position codes, score
' character overlap for fuzzy matching, and extract prefixes or regex matches. Others substitute
' cell addresses, evaluate through Excel, and cut, delete or insert text around the n-th
' occurrence of a marker found by TextAdv.SearchMatch. Most run under On Error Resume Next, so a
' failing statement is skipped and the result keeps its last value.
Imports System.Text.RegularExpressions

Namespace VelnoMex
Partial Public Class UDF

    Public Function TextSplit(ByVal orgString As Object, ByVal index As Integer, ByVal sepor1 As String, Optional ByVal sepor2 As String = "", Optional ByVal sepor3 As String = "", Optional ByVal sepor4 As String = "", Optional ByVal sepor5 As String = "")
        On Error Resume Next
        ' Application-wide setting, changed on every call.
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = True
        If String.IsNullOrEmpty(RngorStr(orgString, True)) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(sepor1) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim s1 As String = sepor1
        Dim s2 As String = sepor2
        Dim s3 As String = sepor3
        Dim s4 As String = sepor4
        Dim s5 As String = sepor5
        ' Turns a Nothing separator into "", which SplitFixedChar treats as absent.
        If String.IsNullOrEmpty(sepor2) Then
            s2 = ""
        End If
        If String.IsNullOrEmpty(sepor3) Then
            s3 = ""
        End If
        If String.IsNullOrEmpty(sepor4) Then
            s4 = ""
        End If
        If String.IsNullOrEmpty(sepor5) Then
            s5 = ""
        End If

        Dim lst As New List(Of String)
        Dim strValue
        ' A reference contributes its Value directly rather than the RngorStr text.
        If isRangeRef(orgString) Then
            strValue = orgString.value
        Else
            strValue = orgString.ToString()
        End If

        SplitFixedChar(strValue, s1, s2, s3, s4, s5, lst)
        If lst.Count <= 0 Then
            Return ""
        End If

        ' index counts from 1 on the left, and a negative index counts from the right. Example:
        ' "a,b;c" split by "," and ";" gives a, b, c; index 2 is "b", -1 is "c", -3 is "a" and -4
        ' gives "". Index 0 gives "".
        If index > 0 Then
            Return lst(index - 1)
        ElseIf index < 0 Then
            Dim lastIndex As Integer = lst.Count - 1
            Dim absIndex As Integer = Math.Abs(index)
            Dim pos As Integer = lastIndex - absIndex + 1
            If pos < 0 Then
                Return ""
            End If
            Return lst(pos)
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Each non-empty separator splits every piece from the previous stage, and an empty one passes
    ''' the list through. StringSplitOptions.None keeps empty pieces, so "a,,b" gives "a", "", "b";
    ''' the final list replaces lst through ByRef.
    ''' </summary>
    Private Shared Function SplitFixedChar(ByVal str As String, ByVal sp1 As String, ByVal sp2 As String, ByVal sp3 As String, ByVal sp4 As String, ByVal sp5 As String, ByRef lst As List(Of String))
        On Error Resume Next
        Dim s As String = str
        Dim arr As String()
        Dim lst1 As New List(Of String)
        Dim lst2 As New List(Of String)
        Dim lst3 As New List(Of String)
        Dim lst4 As New List(Of String)
        Dim lst5 As New List(Of String)

        If sp1 <> "" Then
            arr = str.Split(New String() {sp1}, StringSplitOptions.None)
            lst1.AddRange(arr)
        Else
            lst1.Add(str)
        End If

        If sp2 <> "" Then
            For Each s In lst1
                arr = s.Split(New String() {sp2}, StringSplitOptions.None)
                lst2.AddRange(arr)
            Next
        Else
            lst2 = lst1
        End If

        If sp3 <> "" Then
            For Each s In lst2
                arr = s.Split(New String() {sp3}, StringSplitOptions.None)
                lst3.AddRange(arr)
            Next
        Else
            lst3 = lst2
        End If

        If sp4 <> "" Then
            For Each s In lst3
                arr = s.Split(New String() {sp4}, StringSplitOptions.None)
                lst4.AddRange(arr)
            Next
        Else
            lst4 = lst3
        End If

        If sp5 <> "" Then
            For Each s In lst4
                arr = s.Split(New String() {sp5}, StringSplitOptions.None)
                lst5.AddRange(arr)
            Next
        Else
            lst5 = lst4
        End If

        lst = lst5
    End Function

    ''' <summary>
    ''' Each sp argument has the form "low,high,label". The number is tested against sp1 to sp8 in
    ''' order, and the label of the first interval containing it (both ends inclusive) is returned,
    ''' else "". Example: with "0,59,F" and "60,100,P", 75 gives "P" and 59.5 gives "".
    ''' </summary>
    Public Function NumSection(ByVal orgValue As Object, ByVal sp1 As String, Optional ByVal sp2 As String = "", Optional ByVal sp3 As String = "", Optional ByVal sp4 As String = "", Optional ByVal sp5 As String = "", Optional ByVal sp6 As String = "", Optional ByVal sp7 As String = "", Optional ByVal sp8 As String = "")
        On Error Resume Next
        orgValue = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(sp1) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If Not IsNumeric(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim number As Double = Convert.ToDouble(orgValue)
        Dim rlt As String = ""
        ' Intervals are tried in argument order, so overlapping intervals resolve to the earliest
        ' one.
        rlt = IsInSection(sp1, number)
        If rlt <> "" Then
            Return rlt
        End If
        rlt = IsInSection(sp2, number)
        If rlt <> "" Then
            Return rlt
        End If
        rlt = IsInSection(sp3, number)
        If rlt <> "" Then
            Return rlt
        End If
        rlt = IsInSection(sp4, number)
        If rlt <> "" Then
            Return rlt
        End If
        rlt = IsInSection(sp5, number)
        If rlt <> "" Then
            Return rlt
        End If
        rlt = IsInSection(sp6, number)
        If rlt <> "" Then
            Return rlt
        End If
        rlt = IsInSection(sp7, number)
        If rlt <> "" Then
            Return rlt
        End If
        rlt = IsInSection(sp8, number)
        If rlt <> "" Then
            Return rlt
        End If
        Return ""
    End Function

    Private Shared Function IsInSection(ByVal txt As String, ByVal v As Double) As String
        On Error Resume Next
        If txt <> "" Then
            Dim arr As String() = txt.Split(","c)
            ' Exactly three comma-separated parts are required, so a label that contains a comma
            ' never matches; non-numeric bounds skip the interval.
            If arr.Length = 3 Then
                If IsNumeric(arr(0)) And IsNumeric(arr(1)) Then
                    If v >= Convert.ToDouble(arr(0)) And v <= Convert.ToDouble(arr(1)) Then
                        Return arr(2)
                    End If
                End If
            End If
        End If
        Return ""
    End Function

    Public Function ZhCode(ByVal orgValue)
        On Error Resume Next
        orgValue = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim str As String = Convert.ToString(orgValue)
        Return ChineseToCoding(str)
    End Function

    ''' <summary>
    ''' Two-byte characters in GB2312 (code page 936) give a four-digit code: 160 is
    ''' subtracted from each byte. Bytes 0xB0 and 0xA1 give 16 and 1, shown as "1601". Single-byte
    ''' characters are skipped. Output is "char code " pairs.
    ''' </summary>
    Private Shared Function ChineseToCoding(ByVal chinese As String) As String
        On Error Resume Next
        Dim rlt As String = String.Empty
        For i As Integer = 0 To chinese.Length - 1
            Dim ch As String = chinese.Substring(i, 1)
            Dim bytes As Byte() = System.Text.Encoding.GetEncoding(936).GetBytes(ch)
            If bytes.Length = 2 Then
                Dim areaCode As Integer = bytes(0) - 160
                Dim posCode As Integer = bytes(1) - 160
                Dim code As String = IIf(areaCode.ToString().Length = 1, "0" & areaCode.ToString(), areaCode.ToString()) & IIf(posCode.ToString().Length = 1, "0" & posCode.ToString(), posCode.ToString())
                rlt = rlt & ch & " " & code & " "
            End If
        Next
        Return rlt
    End Function

    ''' <summary>
    ''' Reverses ChineseToCoding for one character: the first two digits and the next two each get
    ''' 160 added, and the two bytes are decoded with code page 936. The code must have at least
    ''' four characters.
    ''' </summary>
    Private Shared Function CodingToChinese(ByVal coding As String) As String
        Dim bytes(1) As Byte
        Dim areaCode As String = coding.Substring(0, 2)
        Dim posCode As String = coding.Substring(2, 2)
        bytes(0) = CByte(Convert.ToInt16(areaCode) + 160)
        bytes(1) = CByte(Convert.ToInt16(posCode) + 160)
        Return System.Text.Encoding.GetEncoding(936).GetString(bytes)
    End Function

    ''' <summary>
    ''' Returns the cell text in area that shares the most characters with v, as scored by
    ''' GetMohuMatchRate.
    ''' </summary>
    Public Function TextMatch(ByVal v, ByVal area)
        On Error Resume Next
        v = RngorStr(v, True)
        If String.IsNullOrEmpty(v) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' A single-cell area yields a scalar Value, so this assignment fails, arr stays Nothing,
        ' and the function returns #N/A.
        Dim arr(,) As Object = area.Value
        If Not (TypeOf arr Is Object(,)) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        Return GetMaxMatch(v, arr)
    End Function

    Public Function TextMatchRate(ByVal v, ByVal v2)
        On Error Resume Next
        v = RngorStr(v, True)
        v2 = RngorStr(v2, True)
        If String.IsNullOrEmpty(v) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(v2) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        ' Returns the raw rate between 0 and 1 from GetMohuMatchRate.
        Return TestMatchValue(v, v2, 1)
    End Function

    ''' <summary>
    ''' Scores every non-blank cell against v and keeps the first cell with the highest rate;
    ''' multiplying by 100 does not change the ordering.
    ''' </summary>
    Private Shared Function GetMaxMatch(ByVal v As String, ByVal dr As Object(,)) As String
        On Error Resume Next
        Dim rowMax As Long = UBound(dr, 1)
        Dim colMax As Long = UBound(dr, 2)
        Dim maxRate As Double = -1
        Dim rlt As String = ""
        For r As Long = 0 To rowMax
            For c As Long = 0 To colMax
                Dim s As String = dr(r, c)
                If s Is Nothing Then
                    Continue For
                End If
                If s.Trim() = "" Then
                    Continue For
                End If
                Dim rate As Double = TestMatchValue(v, s, 1) * 100
                If rate > maxRate Then
                    maxRate = rate
                    rlt = s
                End If
            Next
        Next
        Return rlt
    End Function

    ''' <summary>
    ''' ch picks the test. 1 gives the fuzzy rate, and every other test returns 1 or 0: 100 means s1
    ''' is inside s2, 101 every character of s1 is in s2, 102 s2 starts with s1, and 103 s2 ends
    ''' with s1. 104 to 107 are the same four tests with s1 and s2 swapped. The functions here pass
    ''' only 1.
    ''' </summary>
    Private Shared Function TestMatchValue(ByVal s1 As String, ByVal s2 As String, ByVal ch As Integer) As Double
        On Error Resume Next
        If ch = 1 Then
            Return GetMohuMatchRate(s1, s2)
        End If

        If ch = 102 Then
            If s2.IndexOf(s1) = 0 Then
                Return 1
            End If
        ElseIf ch = 103 Then
            Dim pos As Integer = s2.LastIndexOf(s1)
            If pos < 0 Then
                Return 0
            End If
            If pos = s2.Length - s1.Length Then
                Return 1
            End If
        ElseIf ch = 100 Then
            If s2.IndexOf(s1) >= 0 Then
                Return 1
            End If
        ElseIf ch = 101 Then
            If isContainFenShan(s1, s2) Then
                Return 1
            End If
        ElseIf ch = 106 Then
            If s1.IndexOf(s2) = 0 Then
                Return 1
            End If
        ElseIf ch = 107 Then
            Dim pos2 As Integer = s1.LastIndexOf(s2)
            If pos2 < 0 Then
                Return 0
            End If
            If pos2 = s1.Length - s2.Length Then
                Return 1
            End If
        ElseIf ch = 104 Then
            If s1.IndexOf(s2) >= 0 Then
                Return 1
            End If
        ElseIf ch = 105 Then
            If isContainFenShan(s2, s1) Then
                Return 1
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' True when every character of s1 occurs somewhere in s2, ignoring order and repetition: "abc"
    ''' against "cab" is True.
    ''' </summary>
    Private Shared Function isContainFenShan(ByVal s1 As String, ByVal s2 As String) As Boolean
        On Error Resume Next
        If s2 Is Nothing Or s2.Length = 0 Then
            Return False
        End If
        If s1 Is Nothing Or s1.Length = 0 Then
            Return False
        End If
        ' If s1 has more distinct characters than s2 has characters, some cannot be present: "aab"
        ' against "b" fails here.
        If New HashSet(Of Char)(s1).Count > s2.Length Then
            Return False
        End If

        Dim shortStr As String = s1
        Dim longStr As String = s2
        For i As Integer = 0 To shortStr.Length - 1
            If longStr.IndexOf(shortStr.Substring(i, 1)) >= 0 Then
                Continue For
            End If
            Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Counts the characters of the shorter string found anywhere in the longer one and divides by
    ''' the longer length: "abc" against "abxd" finds a and b, giving 2 / 4 = 0.5. Empty input gives
    ''' 0.
    ''' </summary>
    Private Shared Function GetMohuMatchRate(ByVal s1 As String, ByVal s2 As String) As Double
        On Error Resume Next
        If s2 Is Nothing Or s2.Length = 0 Then
            Return 0
        End If
        If s1 Is Nothing Or s1.Length = 0 Then
            Return 0
        End If

        Dim shortStr As String = ""
        Dim longStr As String = ""
        ' Repeated characters count each time: "aa" against "abc" scores 2 / 3.
        If s1.Length < s2.Length Then
            shortStr = s1
            longStr = s2
        Else
            shortStr = s2
            longStr = s1
        End If

        Dim cnt As Integer = 0
        For i As Integer = 0 To shortStr.Length - 1
            If longStr.IndexOf(shortStr.Substring(i, 1)) >= 0 Then
                cnt += 1
            End If
        Next
        Return cnt / longStr.Length
    End Function

    ''' <summary>
    ''' bFirst returns initials from getShortPinyin; otherwise the full pinyin is joined by sepor,
    ''' with format cast to the library's PinyinFormat value.
    ''' </summary>
    Public Function PinYin(ByVal orgValue As Object, Optional ByVal bFirst As Boolean = False, Optional ByVal sepor As String = "", Optional ByVal format As Integer = 1)
        On Error Resume Next
        Dim str As String = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim rlt As String = ""
        ' The pinyin resources are initialised on every call, before conversion.
        jpinyin.net.PinyinHelper.InitPinyinResource()
        If bFirst Then
            rlt = jpinyin.net.PinyinHelper.getShortPinyin(str)
        Else
            rlt = jpinyin.net.PinyinHelper.convertToPinyinString(str, sepor, CType(format, jpinyin.net.PinyinFormat))
        End If
        Return rlt
    End Function

    Public Function TextCommon(ByVal v1, ByVal v2)
        On Error Resume Next
        v1 = RngorStr(v1, True)
        v2 = RngorStr(v2, True)
        If String.IsNullOrEmpty(v1) Then
            Return ""
        End If
        If String.IsNullOrEmpty(v2) Then
            Return ""
        End If
        Return GetCommonText(v1, v2)
    End Function

    ''' <summary>
    ''' Longest common prefix, compared case-sensitively: "abcd" and "abxy" give "ab".
    ''' </summary>
    Private Shared Function GetCommonText(ByVal v1 As String, ByVal v2 As String) As String
        On Error Resume Next
        Dim minLen As Integer = v1.Length
        If v2.Length < v1.Length Then
            minLen = v2.Length
        End If

        Dim rlt As String = ""
        For i As Integer = 1 To minLen
            If v1.Substring(0, i) = v2.Substring(0, i) Then
                rlt = v1.Substring(0, i)
            Else
                Return rlt
            End If
        Next
        Return rlt
    End Function

    Public Function TextGetExp(ByVal orgValue)
        On Error Resume Next
        orgValue = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Return AdvText_Exp(orgValue)
    End Function

    Private Shared Function AdvText_Exp(ByVal v As String) As String
        Dim rlt As String = ""
        Dim pattern As String
        Dim reg As Regex
        Dim mc As MatchCollection
        Dim m As Match
        If v Is Nothing Then
            Return Nothing
        End If

        ' The pattern matches runs of digits, operators, "=", "." and parentheses. Empty matches
        ' add nothing, so joining all matches strips every other character: "a3+4b=7" gives
        ' "3+4=7".
        pattern = "[-+*/0-9=\.\(\)]*"
        reg = New Regex(pattern)
        mc = reg.Matches(v)
        For Each m In mc
            rlt &= m.Value
        Next
        Return rlt
    End Function

    Public Function TextGetNum(ByVal orgValue)
        On Error Resume Next
        orgValue = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Return AdvText_Value(orgValue)
    End Function

    Private Shared Function AdvText_Value(ByVal v As String) As String
        Dim rlt As String = ""
        If v Is Nothing Then
            Return Nothing
        End If

        ' The lazy first group makes group 2 the first signed number with an optional fraction:
        ' "abc-12.5kg3" gives "-12.5". ".5" alone gives "5", because digits are required before
        ' the point.
        Dim pattern As String = "(.*?)(([-+]?[0-9]+)(\.[0-9]+)?)(.*)"
        Dim reg As New Regex(pattern)
        If reg.IsMatch(v) Then
            Dim m As Match = reg.Match(v)
            ' Text with no digits leaves the result "".
            rlt = m.Groups(2).Value
        End If
        Return rlt
    End Function

    Public Function EvaluateExp(ByVal orgValue)
        On Error Resume Next
        orgValue = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim exp As String = orgValue
        Dim evalResult As Object = GLB.xlApp.Evaluate(exp)
        ' Excel error values arrive through interop as Integer codes, while numbers come back as
        ' Double, so an Integer result is treated as an error and reported as #NULL!.
        If TypeOf evalResult Is Integer Then Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNull)
        Return evalResult
    End Function

    ''' <summary>
    ''' Replaces each A1-style address in the text with the value of that cell on the active sheet,
    ''' which need not be the formula's sheet. A single cell supplies its value and a merged
    ''' multi-cell range its top-left value; other multi-cell ranges stay as written.
    ''' </summary>
    Public Function EvaluateRange(ByVal orgValue)
        On Error Resume Next
        Dim str As String = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim lst As New List(Of String)
        GetRangeAddrList(str, lst)
        If lst.Count <= 0 Then
            ' With no address found, the argument itself is returned.
            Return orgValue
        End If
        ' Longest first, so "A10" is replaced before "A1"; the other order would turn "A10" into
        ' the value of A1 followed by "0".
        lst.Sort(Function(a, b) b.Length.CompareTo(a.Length))

        For Each addr As String In lst
            Dim rng As Microsoft.Office.Interop.Excel.Range = GLB.xlApp.ActiveSheet.Range(addr)
            If rng IsNot Nothing Then
                Dim val As String = ""
                If rng.Cells.Count = 1 Then
                    val = rng.Value.ToString()
                    If val Is Nothing Then
                        val = ""
                    End If
                    str = str.Replace(addr, val)
                Else
                    If rng.MergeCells = True Then
                        val = rng.Cells(1, 1).Value.ToString()
                        If val Is Nothing Then
                            val = ""
                        End If
                        str = str.Replace(addr, val)
                    End If
                End If
            End If
        Next
        Return str
    End Function

    Private Shared Function GetRangeAddrList(ByVal str As String, ByRef lst As List(Of String))
        On Error Resume Next
        ' Letters followed by digits, each optionally preceded by "$": "$A$1" and "b12" both
        ' match.
        Dim reg As New Regex("([\$]?[A-Za-z]+[\$]?[0-9]+)")
        Dim mc As MatchCollection = reg.Matches(str)
        Dim m As Match
        For Each m In mc
            lst.Add(m.Value)
        Next
    End Function

    ''' <summary>
    ''' Returns the text from the start marker through the end of the end marker. A negative index
    ''' passes the reverse flag to TextAdv.SearchMatch together with its absolute value.
    ''' </summary>
    Public Function CutMid(ByVal orgString As Object, ByVal start_index As Integer, ByVal start_txt As String, ByVal end_index As Integer, ByVal end_txt As String)
        On Error Resume Next
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = True
        Dim str As String = RngorStr(orgString, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(start_index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(start_txt) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(end_index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(end_txt) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Return CutMidChar(str, start_index, start_txt, end_index, end_txt)
    End Function

    Private Shared Function CutMidChar(ByVal str As String, ByVal start_index As Integer, ByVal start_txt As String, ByVal end_index As Integer, ByVal end_txt As String) As String
        On Error Resume Next
        Dim rlt As String = ""
        Dim startPos, endPos As Integer
        Dim startReverse As Boolean = False
        Dim endReverse As Boolean = False
        If start_index < 0 Then
            startReverse = True
            start_index = Math.Abs(start_index)
        End If
        If end_index < 0 Then
            endReverse = True
            end_index = Math.Abs(end_index)
        End If

        startPos = TextAdv.SearchMatch(str, start_txt, start_index, startReverse)
        endPos = TextAdv.SearchMatch(str, end_txt, end_index, endReverse)
        ' An end position before the start gives "".
        If endPos >= startPos Then
            ' Positions are treated as 0-based, as the + 1 for Mid shows, and endPos moves to the
            ' last character of end_txt so the end marker is included. Example: in "x[ab]y", with
            ' "[" at 1 and "]" at 4, Mid(str, 2, 4) gives "[ab]".
            endPos = endPos + end_txt.Length - 1
            rlt = Mid(str, startPos + 1, endPos - startPos + 1)
        End If
        Return rlt
    End Function

    Public Function CutMid2(ByVal orgString As Object, ByVal start_index As Integer, ByVal start_txt As String, Optional ByVal num_chars As Integer = 0)
        On Error Resume Next
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = True
        Dim str As String = RngorStr(orgString, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(start_index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(start_txt) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(num_chars) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Return CutMidChar2(str, start_index, start_txt, num_chars)
    End Function

    ''' <summary>
    ''' num_chars 0 returns the marker and everything after it; a negative value returns up to that
    ''' many characters before the marker, and a positive value up to that many after it. Example:
    ''' in "abc=12345" with "=" at 3, 0 gives "=12345", -2 gives "bc" and 3 gives "123".
    ''' </summary>
    Private Shared Function CutMidChar2(ByVal str As String, ByVal start_index As Integer, ByVal start_txt As String, ByVal num_chars As Integer) As String
        On Error Resume Next
        Dim rlt As String = ""
        Dim pos As Integer
        Dim isReverse As Boolean = False
        If start_index < 0 Then
            isReverse = True
            start_index = Math.Abs(start_index)
        End If

        pos = TextAdv.SearchMatch(str, start_txt, start_index, isReverse)
        ' A negative position from the search yields "".
        If pos >= 0 Then
            If num_chars = 0 Then
                rlt = str.Substring(pos)
            ElseIf num_chars < 0 Then
                num_chars = Math.Abs(num_chars)
                Dim leftStr As String = str.Substring(0, pos)
                Dim rightStr As String = str.Substring(pos)
                If leftStr.Length > num_chars Then
                    rlt = leftStr.Substring(leftStr.Length - num_chars, num_chars)
                Else
                    rlt = leftStr
                End If
            Else
                ' Skipping past the marker makes positive counts start right after it.
                pos = pos + start_txt.Length
                Dim leftPart As String = str.Substring(0, pos)
                Dim rightPart As String = str.Substring(pos)
                If rightPart.Length > num_chars Then
                    rlt = rightPart.Substring(0, num_chars)
                Else
                    rlt = rightPart
                End If
            End If
        End If
        Return rlt
    End Function

    ''' <summary>
    ''' ActionID 1 replaces matches with RepStr, 2 returns whether Patt matches, 3 returns matches,
    ''' and 4 returns the capture groups of the first match; other IDs give #N/A. For 3 and 4, Index
    ''' 0 joins all items with Sep and a negative Index counts from the end. A positive Index is
    ''' 1-based for matches but a group number for groups. Example: "a1b22c333" with "\d+" and
    ''' action 3 gives "333" for Index -1 and "1,22,333" for Index 0 with Sep ",".
    ''' </summary>
    Public Function RegexRlt(ByVal Str As Object, ByVal Patt As String, ByVal ActionID As Integer, Optional ByVal RepStr As Object = "", Optional ByVal Index As Integer = 0, Optional ByVal Sep As String = "")
        On Error Resume Next
        ' Starting from "" means a step skipped by On Error Resume Next leaves an empty result.
        RegexRlt = ""
        Dim strValue As String = RngorStr(Str, True)
        Dim reg As New Regex(Patt)
        Select Case ActionID
            Case 1
                Dim rep As String = RngorStr(RepStr, True)
                RegexRlt = reg.Replace(strValue, rep)
            Case 2
                RegexRlt = reg.IsMatch(strValue)
            Case 3
                Dim mc As MatchCollection = reg.Matches(strValue)
                If Index = 0 Then
                    For Each m As Object In mc
                        If RegexRlt = "" Then
                            RegexRlt = RegexRlt & m.Value
                        Else
                            RegexRlt = RegexRlt & Sep & m.Value
                        End If
                    Next
                ElseIf Index < 0 Then
                    ' Index -1 reads mc(Count - 1), the last match.
                    RegexRlt = mc(mc.Count + Index).Value
                Else
                    RegexRlt = mc(Index - 1).Value
                End If
            Case 4
                Dim matches As MatchCollection = reg.Matches(strValue)
                ' Groups always come from the first match only.
                Dim groups As GroupCollection = matches(0).Groups
                If Index = 0 Then
                    For g As Integer = 1 To groups.Count - 1
                        If RegexRlt = "" Then
                            RegexRlt = RegexRlt & groups(g).Value
                        Else
                            RegexRlt = RegexRlt & Sep & groups(g).Value
                        End If
                    Next
                ElseIf Index < 0 Then
                    RegexRlt = groups(groups.Count + Index).Value
                Else
                    ' Group 0 is the whole match, so a positive Index reaches groups directly by
                    ' number.
                    RegexRlt = groups(Index).Value
                End If
            Case Else
                RegexRlt = ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End Select
    End Function

    Public Function DelMid(ByVal orgString As Object, ByVal start_index As Integer, ByVal start_txt As String, ByVal end_index As Integer, ByVal end_txt As String)
        On Error Resume Next
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = True
        Dim str As String = RngorStr(orgString, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(start_index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(end_index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Return DelMidChar(str, start_index, start_txt, end_index, end_txt)
    End Function

    ''' <summary>
    ''' Deletes from the start position through the end position inclusive. An empty marker makes
    ''' the index a 1-based character position; otherwise the position comes from
    ''' TextAdv.SearchMatch, and the end marker is deleted with the text. Example: "abcdef" with no
    ''' markers, start 2 and end 4 deletes "bcd", leaving "aef".
    ''' </summary>
    Private Shared Function DelMidChar(ByVal str As String, ByVal start_index As Integer, ByVal start_txt As String, ByVal end_index As Integer, ByVal end_txt As String) As String
        On Error Resume Next
        Dim rlt As String = ""
        Dim startPos, endPos As Integer
        Dim startReverse As Boolean = False
        Dim endReverse As Boolean = False
        If start_index < 0 Then
            startReverse = True
            start_index = Math.Abs(start_index)
        End If
        If end_index < 0 Then
            endReverse = True
            end_index = Math.Abs(end_index)
        End If

        If start_txt = String.Empty Then
            startPos = start_index - 1
        Else
            startPos = TextAdv.SearchMatch(str, start_txt, start_index, startReverse)
        End If
        If end_txt = String.Empty Then
            endPos = end_index - 1
        Else
            endPos = TextAdv.SearchMatch(str, end_txt, end_index, endReverse)
            endPos = endPos + end_txt.Length - 1
        End If

        If endPos >= startPos Then
            rlt = str.Substring(0, startPos) & str.Substring(endPos + 1)
        End If
        Return rlt
    End Function

    Public Function DelMidLength(ByVal orgString As Object, ByVal start_index As Integer, Optional ByVal start_txt As String = "", Optional ByVal num_chars As Integer = 0)
        On Error Resume Next
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = True
        Dim str As String = RngorStr(orgString, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(start_index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Return DelLength(str, start_index, start_txt, num_chars)
    End Function

    ''' <summary>
    ''' num_chars 0 keeps only the text before the position; a negative value deletes up to that
    ''' many characters before it, and a positive value deletes that many after the marker. With no
    ''' marker the index is a 1-based character. Example: "abcdef" with index 3 gives "ab" for 0 and
    ''' "acdef" for -1, and index 2 with 2 gives "abef".
    ''' </summary>
    Private Shared Function DelLength(ByVal str As String, ByVal start_index As Integer, ByVal start_txt As String, ByVal num_chars As Integer) As String
        On Error Resume Next
        Dim rlt As String = ""
        Dim pos As Integer
        Dim isReverse As Boolean = False
        If start_index < 0 Then
            isReverse = True
            start_index = Math.Abs(start_index)
        End If

        pos = start_index
        ' With no marker and a positive count, pos stays at start_index, so deletion starts after
        ' the index-th character.
        If start_txt = String.Empty Then
            If num_chars <= 0 Then
                pos = start_index - 1
            End If
        Else
            pos = TextAdv.SearchMatch(str, start_txt, start_index, isReverse)
        End If

        If pos >= 0 Then
            If num_chars = 0 Then
                rlt = str.Substring(0, pos)
            ElseIf num_chars < 0 Then
                num_chars = Math.Abs(num_chars)
                Dim leftStr As String = str.Substring(0, pos)
                Dim rightStr As String = str.Substring(pos)
                ' When fewer than |num_chars| characters precede the position, all of them are
                ' removed.
                If leftStr.Length >= num_chars Then
                    rlt = leftStr.Substring(0, leftStr.Length - num_chars) & rightStr
                Else
                    rlt = rightStr
                End If
            Else
                pos = pos + start_txt.Length
                Dim leftPart As String = str.Substring(0, pos)
                Dim rightPart As String = str.Substring(pos)
                ' When fewer than num_chars characters follow, everything after the position is
                ' removed.
                If rightPart.Length >= num_chars Then
                    rlt = leftPart & rightPart.Substring(num_chars, rightPart.Length - num_chars)
                Else
                    rlt = leftPart
                End If
            End If
        End If
        Return rlt
    End Function

    Public Function InsertMid(ByVal orgString As Object, ByVal start_index As Integer, ByVal start_txt As String, ByVal insert_text As Object, Optional ByVal isRight As Boolean = True)
        On Error Resume Next
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = True
        Dim str As String = RngorStr(orgString, True)
        If String.IsNullOrEmpty(str) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If String.IsNullOrEmpty(start_index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        Dim insTxt As String = RngorStr(insert_text, True)
        If String.IsNullOrEmpty(insTxt) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Return InsertMidChar(str, start_index, start_txt, insTxt, isRight)
    End Function

    ''' <summary>
    ''' isRight inserts after the marker, or, with no marker, after the index-th character;
    ''' otherwise it inserts before the marker or before the index-th character. Example: in "abcd"
    ''' with no marker and index 2, inserting "X" gives "abXcd" to the right and "aXbcd" to the
    ''' left.
    ''' </summary>
    Private Shared Function InsertMidChar(ByVal str As String, ByVal start_index As Integer, ByVal start_txt As String, ByVal insTxt As String, ByVal isRight As Boolean) As String
        On Error Resume Next
        Dim rlt As String = ""
        Dim pos As Integer
        Dim isReverse As Boolean = False
        If start_index < 0 Then
            isReverse = True
            start_index = Math.Abs(start_index)
        End If

        pos = start_index
        If start_txt = String.Empty Then
            If Not isRight Then
                pos = start_index - 1
            End If
        Else
            pos = TextAdv.SearchMatch(str, start_txt, start_index, isReverse)
            If isRight Then
                pos = pos + start_txt.Length
            End If
        End If

        ' Positions outside the string leave the result "".
        If pos <= str.Length + 1 Then
            If pos >= 0 Then
                rlt = str.Substring(0, pos) & insTxt & str.Substring(pos)
            End If
        End If
        Return rlt
    End Function

    ''' <summary>
    ''' Walks s1 and, for each character, takes its first remaining occurrence out of s2 and keeps
    ''' it. Shared characters are thus counted as often as both strings contain them, in s1's order:
    ''' "banana" with "nab" gives "ban".
    ''' </summary>
    Public Function TextOverlap(ByVal cell1, ByVal cell2)
        On Error Resume Next
        Dim s1 As String = RngorStr(cell1, True)
        If String.IsNullOrEmpty(s1) Then
            Return ""
        End If
        Dim s2 As String = RngorStr(cell2, True)
        If String.IsNullOrEmpty(s2) Then
            Return ""
        End If

        Dim i, j As Integer
        Dim rlt As String = ""
        For i = 1 To Len(s1)
            For j = 1 To Len(s2)
                If Mid(s1, i, 1) = Mid(s2, j, 1) Then
                    rlt &= Mid(s1, i, 1)
                    ' Removing the matched character stops it matching a later repeat in s1.
                    s2 = s2.Remove(j - 1, 1)
                    Exit For
                End If
            Next
        Next
        Return rlt
    End Function

    ''' <summary>
    ''' CharacterToCoding writes each UTF-16 code unit as its low byte then its high byte in
    ''' decimal, each padded to at least two digits, so "A" gives "6500". CodingToCharacter reads
    ''' four-character groups as two hexadecimal bytes and decodes them as GB2312.
    ''' </summary>
    Private Class CharacterAreaCodingConvertHelper

        Public Shared Function CharacterToCoding(ByVal character As String) As String
            Dim coding As String = String.Empty
            For i As Integer = 0 To character.Length - 1
                Dim bytes As Byte() = System.Text.Encoding.Unicode.GetBytes(character.Substring(i, 1))
                Dim lowCode As String = Convert.ToString(bytes(0), 10)
                If lowCode.Length = 1 Then lowCode = "0" & lowCode
                Dim highCode As String = Convert.ToString(bytes(1), 10)
                If highCode.Length = 1 Then highCode = "0" & highCode
                coding = coding & lowCode & highCode
            Next
            Return coding
        End Function

        Public Shared Function CodingToCharacter(ByVal coding As String) As String
            Dim characters As String = String.Empty
            ' The code length must be a multiple of four, one group per character.
            If coding.Length Mod 4 <> 0 Then Throw New Exception("编码格式不正确")
            For i As Integer = 0 To coding.Length / 4 - 1
                Dim bytes(1) As Byte
                Dim pos As Integer = i * 4
                Dim lowCode As String = coding.Substring(pos, 2)
                bytes(0) = Convert.ToByte(lowCode, 16)
                Dim highCode As String = coding.Substring(pos + 2, 2)
                bytes(1) = Convert.ToByte(highCode, 16)
                Dim ch As String = System.Text.Encoding.GetEncoding("GB2312").GetString(bytes)
                characters &= ch
            Next
            Return characters
        End Function
    End Class

End Class
End Namespace
