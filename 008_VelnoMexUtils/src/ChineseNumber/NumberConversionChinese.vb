' Converts between decimal numbers and Chinese numeral text, in both directions. NumToChn walks
' the integer digits from right to left and attaches a place-value character to each one. It then
' collapses runs of 零 and redundant units, and spells any fractional digits one by one after 点.
' ChineseToNumber fills two lookup tables in its constructor, and ChnToNum scans the text from
' right to left, multiplying each digit by the current unit and scaling small units by the largest
' 万 or 亿 already seen. The two classes share no state, and each call stands on its own.
Namespace VelnoMex.Utils.ChineseNumber
Public Class NumberToChinese

    Public Function NumToChn(ByVal num As Decimal) As String

        Dim sStr() As String

        '以小数点将数据分为整数，小数两部分，分别用sStr(0),sStr(1)表示
        sStr = num.ToString(System.Globalization.CultureInfo.InvariantCulture).Split("."c)

        Dim iNum As String = ""
        ' Negative values are converted through their absolute value with 负 placed in front, so
        ' the rest of the method only ever sees non-negative input.
        If num < 0 Then Return "负" + NumToChn(Math.Abs(num))


        ' Digits are visited from the rightmost one, and the position Length - j - 1 selects the
        ' unit. Each piece is prepended to iNum, so the output keeps left-to-right order. Integer
        ' parts longer than 15 digits give an empty string.
        For j As Integer = sStr(0).Length - 1 To 0 Step -1
            If sStr(0).Length() > 15 Then
                Return ""
            End If
            Dim tmp As String = ""
            Dim MyChar As String = sStr(0)(j)
            Select Case MyChar
                Case "0"
                    tmp = "零" + tmp
                Case "1"
                    tmp = "一" + tmp
                Case "2"
                    tmp = "二" + tmp
                Case "3"
                    tmp = "三" + tmp
                Case "4"
                    tmp = "四" + tmp
                Case "5"
                    tmp = "五" + tmp
                Case "6"
                    tmp = "六" + tmp
                Case "7"
                    tmp = "七" + tmp
                Case "8"
                    tmp = "八" + tmp
                Case "9"
                    tmp = "九" + tmp
            End Select
            Select Case sStr(0).Length - j - 1
                Case 0
                    tmp = tmp
                Case 1
                    If MyChar <> 0 Then
                        tmp = tmp & "十"
                    End If
                Case 2
                    If MyChar <> 0 Then
                        tmp = tmp & "百"
                    End If
                Case 3
                    If MyChar <> 0 Then
                        tmp = tmp & "千"
                    End If
                ' 万 at position 4 and 亿 at position 8 are attached even when the digit is 0, so
                ' the group marker survives. The cleanup loop below turns 零万 into 万.
                Case 4
                    tmp = tmp & "万"
                Case 5
                    If MyChar <> 0 Then
                        tmp = tmp & "十"
                    End If
                Case 6
                    If MyChar <> 0 Then
                        tmp = tmp & "百"
                    End If
                Case 7
                    If MyChar <> 0 Then
                        tmp = tmp & "千"
                    End If
                Case 8
                    tmp = tmp & "亿"
                Case 9
                    If MyChar <> 0 Then
                        tmp = tmp & "十"
                    End If
                Case 10
                    If MyChar <> 0 Then
                        tmp = tmp & "百"
                    End If
                Case 11
                    If MyChar <> 0 Then
                        tmp = tmp & "千"
                    End If
                Case 12
                    tmp = tmp & "万亿"
                Case 13
                    If MyChar <> 0 Then
                        tmp = tmp & "十"
                    End If
                Case 14
                    If MyChar <> 0 Then
                        tmp = tmp & "百"
                    End If
                Case 15
                    If MyChar <> 0 Then
                        tmp = tmp & "千"
                    End If
            End Select

            iNum = tmp + iNum
        Next
        ' Replace only works on non-overlapping pairs, so a run of zeros needs several passes. For
        ' 10000 the digits give 一万零零零零, which shrinks to 一万零零 and then to 一万零. The trailing 零 is
        ' removed below, which leaves 一万.
        Do While InStr(iNum, "零零") > 0 Or InStr(iNum, "零百") > 0 Or
           InStr(iNum, "零十") > 0 Or InStr(iNum, "零万") > 0 Or InStr(iNum, "零亿") > 0
            iNum = iNum.Replace("零百", "亿")
            iNum = iNum.Replace("零十", "亿")
            iNum = iNum.Replace("零万", "万")
            iNum = iNum.Replace("零零", "零")
            iNum = iNum.Replace("零亿", "亿")
        Loop
        ' For 100000000 the cleanup loop leaves 一亿万零. This line turns it into 一亿零, and the
        ' trailing-zero step then gives 一亿.
        iNum = iNum.Replace("亿万", "亿")
        If iNum.Length > 1 And iNum.EndsWith("零") Then
            iNum = Left(iNum, iNum.Length - 1)
        End If
        ' Only one leading 零 is removed. For an input of 0, the single 零 is kept.
        If iNum.Length > 1 AndAlso iNum.StartsWith("零") Then
            iNum = Right(iNum, iNum.Length - 1)
        End If

        ' Fraction digits are written one by one, with no units. Decimal's ToString keeps trailing
        ' zeros, so a value held as 1.50 becomes 一点五零.
        If sStr.Length = 2 AndAlso sStr(1) <> "" Then
            iNum = iNum + "点"
            For j As Integer = 0 To sStr(1).Length - 1
                Dim tmp As String = ""
                Dim MyChar As String = sStr(1)(j)
                Select Case MyChar
                    Case "0"
                        tmp = "零" + tmp
                    Case "1"
                        tmp = "一" + tmp
                    Case "2"
                        tmp = "二" + tmp
                    Case "3"
                        tmp = "三" + tmp
                    Case "4"
                        tmp = "四" + tmp
                    Case "5"
                        tmp = "五" + tmp
                    Case "6"
                        tmp = "六" + tmp
                    Case "7"
                        tmp = "七" + tmp
                    Case "8"
                        tmp = "八" + tmp
                    Case "9"
                        tmp = "九" + tmp
                End Select
                iNum = iNum + tmp
            Next
        End If
        Return iNum

    End Function
End Class

Public Class ChineseToNumber

    ''' <summary>
    ''' Digit characters map to 0 through 9, and unit characters map to their multipliers. Only 万
    ''' and 亿 are divisible by 10000, and the parser relies on this to tell group units apart from
    ''' small units.
    ''' </summary>
    Private ReadOnly _numberMap As Dictionary(Of Char, Integer)
    Private ReadOnly _unitMap As Dictionary(Of String, Integer)

    Public Sub New()
        _numberMap = New Dictionary(Of Char, Integer) From {
            {"零"c, 0},
            {"一"c, 1},
            {"二"c, 2},
            {"三"c, 3},
            {"四"c, 4},
            {"五"c, 5},
            {"六"c, 6},
            {"七"c, 7},
            {"八"c, 8},
            {"九"c, 9}
        }
        _unitMap = New Dictionary(Of String, Integer) From {
            {"十", 10},
            {"百", 100},
            {"千", 1000},
            {"万", 10000},
            {"亿", 100000000}
        }
    End Sub

    Public Function ChnToNum(ByVal str As String) As String
        '对于空值不作处理
        If str = "零" Or str = "" Or str.Trim.Length <= 0 Then
            Return "0"
        End If

        Dim sum As Decimal = 0   '结果
        Dim tmp As String = ""    '结果字符串
        ' The split happens here and again once commas are removed, before the sign check. The negative path
        ' recurses, so it splits again.
        Dim s() As String = str.Split("点"c)
        Dim bigUnit As Integer = 1   '其实只是万或者亿
        Dim value As Integer = 0     '当前单位
        Dim unit As Decimal = 1      '比例

        ' ASCII and full-width commas are removed before the text is split on 点 again, so
        ' thousands separators do not count as unknown characters.
        For i As Integer = Len(str) - 1 To 0 Step -1
            str = str.Replace(",", "")
            str = str.Replace("，", "")
        Next
        s = str.Split("点"c)

        '对于有负数的情况
        If str.StartsWith("负") Then
            ' The text after 负 is parsed by a recursive call, and its result gets a leading minus
            ' sign. A 负 anywhere else counts as an unknown character.
            tmp = "-" + ChnToNum(Right(str, str.Length - 1))
            Return tmp
        End If


        '十字开头：十几->一十几
        If str.StartsWith("十") Then
            s(0) = "一" + s(0)
        End If
        '同时存在亿和万 从右到左算起
        If s(0).Contains("万亿") Then
            Dim yi As String = Left(s(0), InStr(s(0), "万亿") - 1) '从左到右，截取到亿
            ' InStrRev gives the 1-based start of the last 万亿. Skipping its two characters leaves
            ' only the text that follows it.
            Dim wan As String = Right(s(0), s(0).Length - InStrRev(s(0), "万亿") - 1) '从右向左，截取到亿不要亿
            Dim part As Decimal: part = 0
            Dim wpart As Decimal: wpart = 0
            ' yi is a prefix of s(0), so indexing s(0) reads the same characters. Each digit is
            ' scaled by the current small unit and by 10^12. For 一千二百万亿 the result is 1000e12 +
            ' 200e12 = 1.2e15.
            For i As Integer = yi.Length - 1 To 0 Step -1
                Dim ch As Char = s(0)(i)
                If _numberMap.ContainsKey(ch) Then
                    value = _numberMap(ch)
                    part = value * unit * 1000000000000.0 + part
                ElseIf _unitMap.ContainsKey(ch) Then
                    unit = _unitMap(ch)
                Else '出现单位之外的字符则停止解析
                    Return str
                End If
            Next

            ' The unit is reset so the lower part starts from ones and is not still scaled by the
            ' last unit of the upper part.
            unit = 1
            For i As Integer = wan.Length - 1 To 0 Step -1
                Dim ch As Char = wan.Chars(i)
                If _numberMap.ContainsKey(ch) Then
                    value = _numberMap(ch)
                    wpart = value * unit + wpart
                ElseIf _unitMap.ContainsKey(ch) Then
                    unit = _unitMap(ch)
                    If (unit Mod 10000) = 0 Then
                        If unit > bigUnit Then
                            bigUnit = CType(unit, Integer)
                        End If
                    Else
                        unit *= bigUnit
                    End If
                Else '出现单位之外的字符则停止解析
                    Return str
                End If
            Next

            sum = part + wpart
        Else
            ' As an example, take 一十二万, after the leading-十 rule has run. 万 sets unit and bigUnit
            ' to 10000, and 二 adds 20000. 十 then becomes 10 × 10000, and 一 adds 100000, for a
            ' total of 120000. 零 adds nothing wherever it appears.
            For i As Integer = s(0).Length - 1 To 0 Step -1
                Dim ch As Char = s(0)(i)
                If _numberMap.ContainsKey(ch) Then
                    value = _numberMap(ch)
                    sum = value * unit + sum
                ElseIf _unitMap.ContainsKey(ch) Then
                    unit = _unitMap(ch)

                    If (unit Mod 10000) = 0 Then
                        If unit > bigUnit Then
                            bigUnit = CType(unit, Integer)
                        End If
                    Else
                        unit *= bigUnit
                    End If
                Else '出现单位之外的字符则停止解析
                    ' After an unknown character, the sum is cleared and the input is kept in tmp.
                    ' The call then returns the text unchanged, unless fractional digits make the
                    ' sum non-zero.
                    sum = 0
                    tmp = str
                    Exit For
                End If
            Next
        End If

        '小数部分解析
        If str.Contains("点") Then
            If s(1) <> "" Then
                For i As Integer = 0 To s(1).Length - 1
                    Dim ch As Char = s(1)(i)
                    If _numberMap.ContainsKey(ch) Then
                        ' The digit at index i is weighted by 10^-(i+1), so 三点一四 gives 3 + 0.1 +
                        ' 0.04 = 3.14. Non-digits add nothing but store the input in tmp.
                        sum += _numberMap(ch) * (10 ^ -(i + 1))
                    Else
                        tmp = str
                    End If
                Next
            End If
        End If
        ' A zero sum returns tmp when it holds the input after an unknown character, and 0
        ' otherwise.
        tmp = If(sum = 0 AndAlso tmp <> "", tmp, sum.ToString())
        Return tmp
    End Function


End Class

End Namespace
