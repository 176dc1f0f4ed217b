' Converts between numbers and uppercase Chinese money wording. ZhMoney reads a numeric argument
' and hands it to DecToZhMoney, which fills separate buffers for the ten-thousands group, the
' units group and the 角/分 part and then joins them. ZhMoneyToNum passes text to ZhMoneyToDec,
' which rewrites the wording into an arithmetic expression for Excel to evaluate. RoundEx is a
' Decimal rounding wrapper. The public functions run under On Error Resume Next, so a failing
' statement is skipped rather than raised.
Namespace VelnoMex
Partial Public Class UDF

    Public Function ZhMoney(ByVal orgValue)
        On Error Resume Next
        orgValue = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If Not IsNumeric(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim amount As Double = Convert.ToDouble(orgValue)
        Return DecToZhMoney(CDec(amount))
    End Function

    ''' <summary>
    ''' Values beyond ±99,999,999 return a fixed message instead of wording. After the character
    ''' array is filled, i counts down through it; once the 角/分 digits are taken off, i equals the
    ''' number of integer digits, and the later loops use it to pick 拾, 佰 and 仟 from units.
    ''' </summary>
    Private Shared Function DecToZhMoney(ByVal Number As Decimal) As String
        Dim i, j, k, n, cnt, zeroCount As Integer
        Dim strNum As String
        Dim numArr() As String
        Dim lowArr(3) As String
        Dim decArr(1) As String
        Dim wanArr(8) As String
        Dim yuanArr(9) As String
        Dim jiaoFenArr(4) As String
        Dim result As String = ""
        Dim isPositive As Boolean = True
        Dim hasUnit As Boolean = False
        zeroCount = 0

        If Number > 99999999 Or Number < -99999999 Then
            Return "出错了!不能超过一亿"
        End If
        If Number = 0 Then
            Return "零元整"
        End If
        If Number < 0 Then
            Number = Number * -1
            isPositive = False
        End If

        ' Keeps two decimals when a third exists, and the next check rounds half up: 12.345 is cut
        ' to 12.34, and its leftover half cent adds 0.01, giving 12.35.
        If (Number - Int(Number)) * 100 - Int((Number - Int(Number)) * 100) > 0 Then
            strNum = CStr(Int(Number * 100) / 100)
        Else
            strNum = CStr(Number)
        End If
        If (Number - Int(Number)) * 100 - Int((Number - Int(Number)) * 100) >= 0.5 Then
            strNum = CStr(CDec(strNum) + 0.01)
        End If
        Number = CDec(strNum)

        ' After the fill loop below, i equals Len(strNum); for "12.34" that is 5.
        ReDim numArr(Len(strNum) - 1)
        Dim digits As String()
        Dim units As String()
        For i = 0 To Len(strNum) - 1
            numArr(i) = Mid(strNum, i + 1, 1)
        Next
        digits = New String() {"零", "壹", "贰", "叁", "肆", "伍", "陆", "柒", "捌", "玖"}
        units = New String() {"", "拾", "佰", "仟", "万", "亿"}

        ' One decimal digit, e.g. "12.5": the digit becomes 伍角整, the digit and "." are blanked,
        ' and i is left at 1 before the +1 below.
        If Number - Int(Number) > 0 And (Number * 100 - Int(Number) * 100) Mod 10 = 0 Then
            i = i - 1
            decArr(0) = numArr(i)
            numArr(i) = ""
            i = i - 1
            numArr(i) = ""
            i = i - 1
            jiaoFenArr(0) = digits(CByte(decArr(0)))
            jiaoFenArr(1) = "角"
            jiaoFenArr(2) = "整"
        ElseIf Number - Int(Number) > 0 Then
            i = i - 1
            decArr(1) = numArr(i)
            decArr(0) = numArr(i - 1)
            numArr(i) = ""
            i = i - 1
            numArr(i) = ""
            i = i - 1
            numArr(i) = ""
            i = i - 1
            jiaoFenArr(0) = digits(CByte(decArr(0)))
            jiaoFenArr(1) = "角"
            jiaoFenArr(2) = digits(CByte(decArr(1)))
            jiaoFenArr(3) = "分"
        End If

        ' Above 9999 the last four integer digits move right to left into lowArr; for 123456,
        ' lowArr becomes 3,4,5,6 and i drops to 2, the length of the 万 group.
        If Int(Number) > 9999 Then
            If jiaoFenArr(0) <> "" Then i = i + 1
            For j = 3 To 0 Step -1
                lowArr(j) = numArr(i - 1)
                numArr(i - 1) = ""
                i = i - 1
            Next
        Else
            If jiaoFenArr(0) <> "" Then i = i + 1
            For j = 0 To i - 1
                lowArr(j) = numArr(j)
                numArr(j) = ""
            Next
        End If

        ' For each nonzero digit, writes the digit and then its unit, units(i - 1), while i counts
        ' the remaining places; a run of zeros emits a single 零. The last slot holds the empty
        ' ones unit and is overwritten with 万: the group "12" of 123456 gives 壹, 拾, 贰, "" and so
        ' 壹拾贰万.
        If numArr(0) <> "" Then
            cnt = i
            j = 0
            For k = 0 To cnt - 1
                If numArr(k) = "0" Then
                    zeroCount = zeroCount + 1
                    For n = 1 To 5
                        If wanArr(j - 1) = units(n) Then hasUnit = True
                    Next
                    If zeroCount = 1 And Not hasUnit Then wanArr(j) = digits(CByte(numArr(k)))
                    If zeroCount = 1 Then j = j + 1
                Else
                    If numArr(k) <> "" Then
                        If zeroCount > 0 Then wanArr(j - 1) = "零"
                        wanArr(j) = digits(CByte(numArr(k)))
                    End If
                    j = j + 1
                End If
                If numArr(k) = "0" Then
                    i = i - 1
                Else
                    wanArr(j) = units(i - 1)
                    j = j + 1
                    i = i - 1
                    zeroCount = 0
                End If
            Next
            wanArr(j - 1) = "万"
            zeroCount = 0
        End If

        ' Same pass for the last four digits. cnt first moves back past trailing empty slots, 元
        ' replaces the final unit slot, and 整 follows when there is no 角/分.
        If lowArr(0) <> "" Then
            j = 0
            hasUnit = False
            cnt = 3
            Do While lowArr(cnt) = ""
                cnt = cnt - 1
            Loop
            i = cnt + 1
            For k = 0 To cnt
                If lowArr(k) <> "" Then
                    If lowArr(k) = "0" Then
                        zeroCount = zeroCount + 1
                        For n = 1 To 5
                            If j <> 0 Then
                                If yuanArr(j - 1) = units(n) Then hasUnit = True
                            End If
                        Next
                        If zeroCount = 1 And Not hasUnit Then yuanArr(j) = digits(CByte(lowArr(k)))
                        If zeroCount = 1 Then j = j + 1
                    Else
                        If lowArr(k) <> "" Then
                            If zeroCount > 0 Then yuanArr(j - 1) = "零"
                            yuanArr(j) = digits(CByte(lowArr(k)))
                        End If
                        j = j + 1
                    End If
                    If lowArr(k) = "0" Then
                        i = i - 1
                    Else
                        yuanArr(j) = units(i - 1)
                        j = j + 1
                        i = i - 1
                        zeroCount = 0
                    End If
                End If
            Next
            ' With a zero integer part the single 零 slot must survive, so j moves past it: 0.5
            ' gives 零元伍角整.
            If Int(Number) = 0 Then j = j + 1
            yuanArr(j - 1) = "元"
            If jiaoFenArr(0) = "" Then yuanArr(j) = "整"
        End If

        ' Each buffer is joined up to its first empty slot.
        j = 0
        Do While wanArr(j) <> ""
            result = result & wanArr(j)
            j = j + 1
        Loop
        j = 0
        Do While yuanArr(j) <> ""
            result = result & yuanArr(j)
            j = j + 1
        Loop
        j = 0
        Do While jiaoFenArr(j) <> ""
            result = result & jiaoFenArr(j)
            j = j + 1
        Loop

        If isPositive Then
            Return result
        Else
            Return "负" & result
        End If
    End Function

    Public Function ZhMoneyToNum(ByVal orgValue)
        On Error Resume Next
        orgValue = RngorStr(orgValue, True)
        If String.IsNullOrEmpty(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        Return ZhMoneyToDec(orgValue)
    End Function

    ''' <summary>
    ''' Digits become 0-9, and the unit at position t of units becomes "*" &amp; 10^(t-2) &amp; "+",
    ''' so 分 is 0.01, 元 is 1, 万 is 10000 and 亿 is 10^8. The text before 万 or 亿 is wrapped in
    ''' parentheses so the multiplier covers the whole group. Example: 壹拾贰万叁仟元整 becomes
    ''' (1*10+2)*10000+3*1000*1, which Evaluate returns as 123000.
    ''' </summary>
    Private Function ZhMoneyToDec(ByVal A As String)
        Dim units As String = "分角元拾佰仟万   亿"
        Dim digits As String = "零壹贰叁肆伍陆柒捌玖 "
        Dim noGroupYet As Integer = 1
        ' 整 carries no value; the ")" placed before 万 and 亿 closes the group that the next loop
        ' opens with "(".
        A = Replace(A, "整", "")
        A = Replace(A, "亿", ")亿")
        A = Replace(A, "万", ")万")
        If A = "" Then
            Return ""
        End If

        Dim aLen As Integer = Len(A)
        Dim i, k As Integer
        For i = 1 To aLen
            If Mid(A, i, 1) = "万" And noGroupYet = 1 Then
                A = "(" & A
                noGroupYet = 0
            End If
            If Mid(A, i, 1) = "亿" Then
                A = "(" & A
                noGroupYet = 0
                For k = i + 3 To aLen + 2
                    If Mid(A, k, 1) = "万" Then
                        ' When a 万 group follows 亿, a "(" after 亿 opens that second group.
                        A = Replace(A, "亿", "亿(")
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next

        For t As Integer = 0 To 10
            A = Replace(A, Mid(digits, t + 1, 1), CStr(t))
            A = Replace(A, Mid(units, t + 1, 1), "*" & CStr(10 ^ (t - 2)) & "+")
        Next
        ' Removes the "+" left before ")" or before "*" when a unit follows another unit, as in
        ' "3*1000+*1"; the trailing "+" is then cut off.
        A = Replace(A, "+)", ")")
        A = Replace(A, "+*", "*")
        aLen = Len(A)
        A = Left(A, aLen - 1)
        Return GLB.xlApp.Evaluate(A)
    End Function

    ''' <summary>
    ''' Math.Round on a Decimal without a mode rounds halves to even: RoundEx(2.5, 0) is 2 and
    ''' RoundEx(3.5, 0) is 4.
    ''' </summary>
    Public Function RoundEx(ByVal orgValue As Object, ByVal n As Integer)
        On Error Resume Next
        If IsNothing(orgValue) Or IsNothing(n) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        orgValue = RngorStr(orgValue, True)
        If Not IsNumeric(orgValue) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim number As Decimal = CDec(orgValue)
        Return Math.Round(number, n)
    End Function

End Class
End Namespace
