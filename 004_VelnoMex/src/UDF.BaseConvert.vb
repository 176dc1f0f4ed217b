' Converts a number written in one base into another, for bases up to 36 and with a fractional
' part, always passing through base 10. BaseConvert reads the cell's value and builds a 37-entry
' digit table with GetOrgChars. It checks the input against that table with CheckValue, turns it
' into a decimal string with AnyToTen, and writes that string in the target base with TenToAny,
' which hands the integer digits to the recursive TenToAnyOnlyIntegerPart. An empty argument gives
' #N/A; an invalid digit or an empty conversion gives #NUM!.
Namespace VelnoMex
Partial Public Class UDF


        ''' <summary>
        ''' 自定义进制转换
        ''' </summary>
        ''' <param name="cell">含有要转换的数值的单元格引用</param>
        ''' <param name="originBase">原始数值的进制</param>
        ''' <param name="targetBase">转换后的进制</param>
        ''' <param name="minLen">保留长度</param>
        ''' <param name="cITo">1-9的索引序号</param>
        ''' <param name="cOto">10-32的索引序号</param>
        ''' <returns></returns>
        Public Function BaseConvert(ByVal cell As Object, ByVal originBase As Integer, ByVal targetBase As Integer, Optional ByVal minLen As Integer = 0, Optional ByVal cITo As String = "I", Optional ByVal cOto As String = "O")

        ' The cell's stored value is read, not its displayed text, so number formatting does not
        ' change the digits.
        Dim strValueFromCell As String = RngorStr(cell, True)
        If String.IsNullOrEmpty(strValueFromCell) Then Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)

        Dim strRlt As String = ""   '输出的转换结果

        '构造原始字符数组，0-9用数值表示，10被定义为A，11被定义为B.....
        Dim orgChars As String()
        ' Slots 18 and 24 of the table, normally "I" and "O", receive cITo and cOto; with the
        ' defaults the table is plain 0-9, A-Z and ".".
        orgChars = GetOrgChars({cITo, cOto})

        Dim data As String = strValueFromCell.Trim.ToUpper()    '要转换的数
        '替换

        If Not CheckValue(data, originBase, orgChars) Then Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNum)

        Dim isToZero As Boolean = False
        '第一步：把原进制数转为10进制
        If originBase = 10 Then '原本就是10进制，不需要先转10进制
            data = TenToAny(data, CShort(targetBase), orgChars)
            If String.IsNullOrEmpty(data) Then isToZero = True
            strRlt = data
        Else
            '不是10进制时，先先转10进制，再转为另一个进制
            '移除多余的数组成员，以免当二char更大时产生误差,2字符优先，不然parse会转行为10
            Dim op(originBase) As String
            ' Only the first originBase digits are copied, so AnyToTen's lookup cannot accept a
            ' digit at or above the source base; for base 2, op holds "0", "1" and one empty slot.
            Array.Copy(orgChars, 0, op, 0, originBase)
            data = AnyToTen(data, CShort(originBase), op)

            '第二步：把十进制数转为目标进制
            If targetBase <> 10 Then
                data = TenToAny(data, CShort(targetBase), orgChars)
            End If

            strRlt = data
            If String.IsNullOrEmpty(data) Then isToZero = True
        End If

        '科技人员喜欢10进制的时候也有0.00的格式
        If Not isToZero AndAlso minLen <> 0 AndAlso data.Length < minLen Then
            Dim l As Integer = data.Length
            Dim zero As String = ""
            ' Pads on the left up to minLen: "101" with minLen 6 gets three zeros and becomes
            ' "000101", while a result already that long is left alone.
            For i As Long = 1 To minLen - data.Count
                zero &= "0"
            Next
            strRlt = zero & data
        End If

        If String.IsNullOrEmpty(strRlt) Then Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNum)
        Return strRlt
    End Function
    ''' <summary>
    ''' Each index equals its digit value: "0"-"9" at 0..9, "A" (code 65 = 55 + 10) to "Z" at
    ''' 10..35, and "." at 36. Array.IndexOf on the table therefore turns a digit character into its
    ''' value.
    ''' </summary>
    Private Function GetOrgChars(replaceChars As String()) As String()
        Dim rlt(36) As String, i As Integer = 0
        For i = 0 To 9
            rlt(i) = ChrW(48 + i)   '0-9
        Next
        For i = 10 To 35
            rlt(i) = ChrW(55 + i)   'A-Z
        Next
        rlt(36) = "."       '36
        rlt(18) = replaceChars(0)
        rlt(24) = replaceChars(1)
        Return rlt
    End Function

    ''' <summary>
    ''' Splits data into a floored integer part and a Decimal fraction; the integer part goes to
    ''' TenToAnyOnlyIntegerPart and the fraction is expanded by repeated multiplication by the base.
    ''' Example: "2.75" to base 2 gives "10", then 0.75*2=1.5 (digit 1) and 0.5*2=1.0 (digit 1), so
    ''' "10.11".
    ''' </summary>
    Private Function TenToAny(ByVal data As String, ByVal baseTo As Short, ByVal orgChars As String()) As String
        '如果不是整数，处理小数，转为长度不超过32的内容
        If String.IsNullOrEmpty(data) Then Return data
        ' Base 1 has no digits, so the empty result becomes #NUM! in BaseConvert.
        If baseTo = 1 Then Return ""
        Try
            Dim integerNum As Long = Math.Floor(Convert.ToDouble(data))
            Dim decimalNum As Decimal = 0
            Dim isExistDecimal As Boolean = False

            If data.Contains(".") Then
                Dim dataAsDecimal As Decimal = Convert.ToDecimal(data)
                decimalNum = dataAsDecimal - integerNum
                If decimalNum <> 0 Then
                    isExistDecimal = True
                End If
            End If
            Dim rlt As String = TenToAnyOnlyIntegerPart(integerNum, baseTo, orgChars)
            If isExistDecimal Then
                Dim decimalCount As Integer = 0
                Dim decimaReverse As New List(Of String)
                ' At most 32 fractional digits are written, which stops expansions that never end,
                ' such as 0.1 in base 3.
                While decimalNum > 0 AndAlso decimalCount < 32
                    decimalNum = decimalNum * baseTo
                    Dim integerTmp As Integer = Math.Floor(decimalNum)
                    decimaReverse.Add(integerTmp.ToString())
                    decimalNum = decimalNum - integerTmp
                    decimalCount += 1
                End While
                Dim decimalStr As String = ""

                For i As Integer = 0 To decimaReverse.Count - 1
                    Dim indexOfidentifySystem As Integer = Integer.Parse(decimaReverse(i))
                    Dim charIdentificationAsString As String = orgChars(indexOfidentifySystem)

                    decimalStr &= charIdentificationAsString
                Next
                rlt += "." & decimalStr
            End If

            Return rlt
        Catch ex As Exception
            Return ""
        End Try

    End Function
    ''' <summary>
    ''' Divides by the base, converts the quotient first by recursion and then appends the
    ''' remainder's digit, so digits come out most significant first. Example: 255 in base 16 gives
    ''' quotient 15 ("F") and remainder 15, so "FF"; 0 gives "0".
    ''' </summary>
    Private Function TenToAnyOnlyIntegerPart(ByVal data As Long, ByVal baseTo As Short, ByVal orgChars As String()) As String
        Try
            Dim rest As String = ""
            Dim d1 As Long = data \ baseTo
            Dim d2 As Integer = data Mod baseTo
            If d1 = 0 Then
                rest = orgChars(d2).ToString()
            Else
                rest = TenToAnyOnlyIntegerPart(d1, baseTo, orgChars)
                If rest IsNot Nothing Then
                    rest &= orgChars(d2).ToString()
                End If
            End If
            Return rest
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Sums digit values by position: "1A" in base 16 is 1*16 + 10 = 26, and ".8" adds 8 * 16^-1 =
    ''' 0.5, giving "26.5".
    ''' </summary>
    Private Function AnyToTen(ByVal data As String, ByVal od As Short, ByVal orgChars As String()) As String
        If String.IsNullOrEmpty(data) Then Return data  '为空字符串，返回空字符串

        Dim integerPart As String = data       '整数部分需处理
        Dim decimalPart As String = ""     '先置空，小数部分无需处理
        Dim hasDecimal As Boolean = False

        If data.Contains(".") Then
            Dim arr = data.Split(".")    '分隔整数和...
            integerPart = arr(0)
            decimalPart = arr(1)        '会整理
            If Not String.IsNullOrEmpty(decimalPart) Then hasDecimal = True
        End If
        Try
            Dim rlt As String = ""
            Dim rltIntNum As Long = 0 '先转为整数 530x10000;100x100;1000;10  530011011000
            For i As Long = 0 To integerPart.Length - 1
                Dim ch As String = integerPart(i).ToString.ToUpper()
                Dim newCh As Integer = Array.IndexOf(orgChars, ch)
                ' A character missing from the truncated table, such as a digit too large for the
                ' base, makes the result "".
                If (newCh = -1) Then Return ""
                rltIntNum += (newCh * Math.Pow(od, (integerPart.Length - 1) - i))
            Next
            rlt = rltIntNum.ToString
            If hasDecimal Then
                Dim rltDecimalNum As Double = 0 '将小数部分转为小数  530x10000;100x100;1000;10  530011011000
                For i As Long = 0 To decimalPart.Length - 1
                    Dim ch As String = decimalPart(i).ToString.ToUpper()
                    Dim newCh As Integer = Array.IndexOf(orgChars, ch)
                    If (newCh = -1) Then Return ""
                    rltDecimalNum += (newCh * Math.Pow(od, -(i + 1)))
                Next
                ' The fraction is rounded to 8 places. If rounding reaches 1 (for example 28
                ' binary ones after the point), the integer part is raised by one and the fraction
                ' is dropped.
                rltDecimalNum = Math.Round(rltDecimalNum, 8)     '控制小数精度

                If rltDecimalNum >= 1 Then
                    rlt = (rltIntNum + 1).ToString
                ElseIf rltDecimalNum > 0 Then
                    ' The "0.########" format drops trailing zeros, and only the digits after the
                    ' point are appended to the integer string.
                    Dim arrDecimalNum As String() = rltDecimalNum.ToString("0.########").Split(".")
                    rlt &= "." & arrDecimalNum(1)   '拼接上小数部分
                End If
            End If

            Return rlt
        Catch ex As Exception
            ' Any exception returns Nothing, which the later IsNullOrEmpty checks treat like an
            ' empty result.
            Return Nothing
        End Try

    End Function
    ''' <summary>
    ''' Rejects values flagged by ExcelErrorHelper.IsError, a DateTime value, a leading "-",
    ''' characters outside the table, and digits whose value is at least the base; "1G" in base 16
    ''' fails because "G" has value 16. On success the cleaned string is written back through the
    ''' ByRef parameter into BaseConvert's data.
    ''' </summary>
    Private Function CheckValue(ByRef value As Object, ByVal od As Integer, ByVal orgChars As String()) As Boolean
        Try
            Dim inputString As String
            inputString = value?.ToString()
            If ExcelErrorHelper.IsError(value) Then Return False
            If TypeOf value Is DateTime Then Return False
            If inputString(0) = "-" Then Return False
            ' For bases that reach slot 18 or 24, a literal "I" or "O" in the input is rewritten
            ' to the substitute character stored there before the check.
            If od >= 19 AndAlso orgChars(18) <> "I" Then inputString = inputString.Replace("I", orgChars(18))
            If od >= 25 AndAlso orgChars(24) <> "O" Then inputString = inputString.Replace("O", orgChars(24))
            For i = 0 To inputString.Length - 1
                If Not orgChars.Contains(inputString(i)) Then Return False
                '处理小数点
                If inputString(i) <> "." AndAlso Array.IndexOf(orgChars, inputString(i).ToString()) >= od Then Return False
            Next

            value = inputString
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
End Namespace
