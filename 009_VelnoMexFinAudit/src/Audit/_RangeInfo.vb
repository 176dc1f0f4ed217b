' Reads an Excel range into per-cell records keyed by A1-style address, and supplies three string
' comparers for ordering such keys or other text. ReadRange and ReadRange_ExcepNull share one
' dictionary, m_dic, which each call clears and refills, so only the last range read is held. The
' comparers do not depend on each other. StringComparer1 compares whole strings.
' StringComparer_Smart and StringComparer_Num compare upper-cased text one character at a time and
' compare runs of digits by numeric value, so "A2" sorts before "A10".
Imports Microsoft.Office.Interop.Excel

Imports VelnoMex.Utils

Namespace Audit
''' <summary>
''' One cell's data: its address counted from the sheet's top-left corner, its value, and its
''' formula text, which ReadRange clears when the cell holds a constant.
''' </summary>
Public Class _RangeInfo
    Public address As String
    Public value As Object
    Public formula As String
End Class

Public Class RangeInfos
    ''' <summary>
    ''' Keyed by address. Within one rectangular range every address is distinct, so Add does not
    ''' meet a duplicate key.
    ''' </summary>
    Public m_dic As Dictionary(Of String, _RangeInfo) = New Dictionary(Of String, _RangeInfo)
    Public Function ReadRange(all As Range) As Boolean
        ' Errors do not stop the method; it goes on with the next statement and still reaches
        ' Return True, so True does not prove every cell was read.
        On Error Resume Next
        If all Is Nothing Then Return False
        m_dic.Clear()
        Dim rngInfo As _RangeInfo
        Dim arrValue(,) As Object = Nothing
        Dim arrFormula(,) As Object = Nothing

        ' For a single cell, Range.Value and Range.Formula give a single value, not an array. A
        ' 2x2 array (indexes 0 to 1) is therefore made and only element (1,1) is filled, matching
        ' the 1-based arrays Excel returns for larger ranges.
        If all.Cells.Count = 1 Then
            ReDim arrValue(1, 1)
            ReDim arrFormula(1, 1)
            arrValue(1, 1) = all.Cells(1, 1).value
            arrFormula(1, 1) = all.Cells(1, 1).Formula
        ElseIf all.Cells.Count > 1 Then
            arrValue = all.Value
            arrFormula = all.Formula
        End If


        Dim nRowCount As Long = all.Rows.Count
        Dim nColumnCount As Long = all.Columns.Count


        ' The range's first row and column turn 1-based array positions into sheet positions. For
        ' a range starting at C5, element (2,3) becomes column 3+3-1=5 and row 2+5-1=6, so the key
        ' is IntToLetter(5) followed by "6".
        Dim nTopRowIdx As Long = all.Row
        Dim nLeftColumnIdx As Long = all.Column
        Dim p As Long
        Dim q As Long
        For p = 1 To nRowCount
            For q = 1 To nColumnCount
                rngInfo = New _RangeInfo
                rngInfo.value = arrValue(p, q)
                rngInfo.formula = arrFormula(p, q)
                rngInfo.address = RangeHelper.IntToLetter(q + nLeftColumnIdx - 1) & (p + nTopRowIdx - 1).ToString
                ' Excel's Formula gives back the constant itself for cells without a formula. Text
                ' not starting with "=" is cleared to "", so formula is non-empty only for real
                ' formulas.
                If rngInfo.formula IsNot Nothing Then
                    If rngInfo.formula.Length >= 1 Then
                        If rngInfo.formula.Substring(0, 1) <> "=" Then
                            rngInfo.formula = ""
                        End If
                    End If
                End If
                m_dic.Add(rngInfo.address, rngInfo)
            Next
        Next
        Return True
 

    End Function
    '排除单元格值都是空的情况
    Public Function ReadRange_ExcepNull(all As Range) As Boolean
        ' Works like ReadRange, except that empty cells get no entry and constant cells keep
        ' Nothing, not "", as their formula. As a result, m_dic can hold fewer entries than the
        ' range has cells.
        On Error Resume Next
        If all Is Nothing Then Return False
        m_dic.Clear()
        Dim rngInfo As _RangeInfo
        Dim arrValue(,) As Object = Nothing
        Dim arrFormula(,) As Object = Nothing

        If all.Cells.Count = 1 Then
            ReDim arrValue(1, 1)
            ReDim arrFormula(1, 1)
            arrValue(1, 1) = all.Cells(1, 1).value
            arrFormula(1, 1) = all.Cells(1, 1).Formula
        ElseIf all.Cells.Count > 1 Then
            arrValue = all.Value
            arrFormula = all.Formula
        End If


        Dim nRowCount As Long = all.Rows.Count
        Dim nColumnCount As Long = all.Columns.Count


        Dim nTopRowIdx As Long = all.Row
        Dim nLeftColumnIdx As Long = all.Column
        Dim p As Long
        Dim q As Long
        For p = 1 To nRowCount
            For q = 1 To nColumnCount
                rngInfo = New _RangeInfo
                rngInfo.value = arrValue(p, q)
                rngInfo.formula = arrFormula(p, q)
                ' A cell is skipped when value and formula are both Nothing, or when its value's
                ' text and its formula are both empty. A formula cell that shows "" is kept,
                ' because its formula text is not empty.
                If rngInfo.value Is Nothing And rngInfo.formula Is Nothing Then
                    Continue For
                End If

                If rngInfo.value.ToString() = "" And rngInfo.formula = "" Then
                    Continue For
                End If

                rngInfo.address = RangeHelper.IntToLetter(q + nLeftColumnIdx - 1) & (p + nTopRowIdx - 1).ToString
                If rngInfo.formula IsNot Nothing Then
                    If rngInfo.formula.Length >= 1 Then
                        If rngInfo.formula.Substring(0, 1) <> "=" Then
                            ' Here a constant cell's formula becomes Nothing, where ReadRange
                            ' stores "".
                            rngInfo.formula = Nothing
                        End If
                    End If
                End If
                m_dic.Add(rngInfo.address, rngInfo)
            Next
        Next
        Return True


    End Function
End Class

''' <summary>
''' Whole-string ordering with VB's &lt; and &gt; operators, returning exactly 1, -1 or 0.
''' </summary>
Public Class StringComparer1
    Implements IComparer(Of String)
    Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
        On Error Resume Next
        If x > y Then
            Return 1
        ElseIf x < y Then
            Return -1
        End If
        Return 0

    End Function
End Class

''' <summary>
''' Natural ordering, made case-insensitive by ToUpper. It scans up to the shorter length and
''' compares non-digit characters by code. Where both strings have a digit at the same index, it
''' compares the digit runs that start there.
''' </summary>
Public Class StringComparer_Smart
    Implements IComparer(Of String)
    Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
        On Error Resume Next
        x = x.ToUpper()
        y = y.ToUpper()
        Dim len As Integer = x.Length
        Dim len2 As Integer = y.Length

        ' len becomes the shorter length so indexing stays inside both strings; any remaining tail
        ' is settled after the loop.
        If x.Length < y.Length Then
            len = x.Length
        Else
            len = y.Length
        End If
        Dim res As Integer = 0
        Dim xChar, yChar As Char
        Dim tempInt As Integer = 0
        For i As Integer = 0 To len - 1 Step 1
            xChar = x(i)
            yChar = y(i)
            '如果字符都是数字
            If (xChar >= "0" And xChar <= "9") And (yChar >= "0" And yChar <= "9") Then
                '取出后续完整的数字字符串
                Dim xFullNum As String
                Dim yFullNum As String
                ' Each run includes the character that ends it. Example: "A9B" and "A10B" give
                ' "9B" and "10B", which IsNumeric rejects, so their digits 9 and 10 decide; only
                ' equal digits leave them to be compared as text. "A9" and "A10" give 9 and 10 as
                ' numbers.
                xFullNum = GetFullNumNext(x, i)
                yFullNum = GetFullNumNext(y, i)
                '用数字大小相互比较
                If IsNumeric(xFullNum) And IsNumeric(yFullNum) Then
                    If CDbl(xFullNum) > CDbl(yFullNum) Then
                        res = 1
                        Exit For
                    ElseIf CDbl(xFullNum) < CDbl(yFullNum) Then
                        res = -1
                        Exit For
                    Else
                        ' Equal numbers end the scan with res still 0, so the length check after
                        ' the loop decides.
                        Exit For
                    End If
                ElseIf CDbl(GetFullNum(x, i)) > CDbl(GetFullNum(y, i)) Then
                    res = 1
                    Exit For
                ElseIf CDbl(GetFullNum(x, i)) < CDbl(GetFullNum(y, i)) Then
                    res = -1
                    Exit For
                ElseIf IsNumeric(xFullNum) And Not IsNumeric(yFullNum) Then
                    res = -1
                    Exit For
                ElseIf Not IsNumeric(xFullNum) And IsNumeric(yFullNum) Then
                    res = 1
                    Exit For
                Else
                    If xFullNum > yFullNum Then
                        res = 1
                        Exit For
                    ElseIf xFullNum < yFullNum Then
                        res = -1
                        Exit For
                    Else
                        '加个取哪个更小，作为跳跃几个字符
                        Dim nJump As Integer = 0
                        ' Runs equal as text mean the shorter run's characters all matched. i then
                        ' jumps ahead by that length minus 1, and the loop's own step lands on the
                        ' next unchecked index.
                        If xFullNum.Length > yFullNum.Length Then
                            nJump = yFullNum.Length - 1
                        Else
                            nJump = xFullNum.Length - 1
                        End If
                        If nJump >= 0 Then
                            i = i + nJump
                        End If
                    End If

                End If
            Else
                If xChar > yChar Then
                    res = 1
                    Exit For
                ElseIf xChar < yChar Then
                    res = -1
                    Exit For
                End If
            End If

        Next
        ' A tie over the shared prefix goes to the longer string. The shorter side gets -11, and
        ' IComparer users read a result only by its sign.
        If res = 0 Then
            '说明前面相同，再用字符串多的大
            If x.Length > y.Length Then
                res = 1
            ElseIf x.Length < y.Length Then
                res = -11
            End If
        End If

        Return res

    End Function

    ''' <summary>
    ''' 获取完整的数字字符串
    ''' </summary>
    Private Function GetFullNum(s As String, startPos As Integer) As String
        On Error Resume Next
        Dim rst As String = ""
        Dim xChar As Char
        ' Collects consecutive ASCII digits from startPos and returns "" if s(startPos) is not a
        ' digit.
        For pos As Integer = startPos To s.Length - 1
            xChar = s(pos)
            If xChar >= "0" And xChar <= "9" Then
                rst &= xChar
            Else
                Exit For
            End If
        Next
        Return rst

    End Function
    Private Function GetFullNumNext(s As String, startPos As Integer) As String
        On Error Resume Next
        Dim rst As String = ""
        Dim xChar As Char
        ' Like GetFullNum, but also appends the first non-digit that ends the run. A run that
        ' reaches the end of the string gets no extra character.
        For pos As Integer = startPos To s.Length - 1
            xChar = s(pos)
            If xChar >= "0" And xChar <= "9" Then
                rst &= xChar
            Else
                rst &= xChar
                Exit For
            End If
        Next
        Return rst

    End Function
    Private Function GetFullNum_ToEnd(s As String, s2 As String, startPos As Integer, ByRef t1 As String, ByRef t2 As String) As String
        On Error Resume Next
        Dim rst As String = ""
        Dim xChar As Char
        For pos As Integer = startPos To s.Length - 1
            xChar = s(pos)
            If xChar >= "0" And xChar <= "9" Then
                rst &= xChar
            Else
                Exit For
            End If

        Next
        Return rst

    End Function
End Class

''' <summary>
''' Same scan as StringComparer_Smart, but digit runs exclude any following character and are
''' compared as Decimal. So "A2B" sorts before "A10B", since 2 &lt; 10.
''' </summary>
Public Class StringComparer_Num
    Implements IComparer(Of String)
    Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
        On Error Resume Next
        x = x.ToUpper()
        y = y.ToUpper()
        Dim len As Integer = x.Length
        Dim len2 As Integer = y.Length
        If x.Length < y.Length Then
            len = x.Length
        Else
            len = y.Length
        End If
        Dim res As Integer = 0
        Dim xChar, yChar As Char
        Dim tempInt As Integer = 0
        For i As Integer = 0 To len - 1 Step 1
            xChar = x(i)
            yChar = y(i)
            '如果字符都是数字
            If (xChar >= "0" And xChar <= "9") And (yChar >= "0" And yChar <= "9") Then
                '取出后续完整的数字字符串
                Dim xFullNum As String
                Dim yFullNum As String
                xFullNum = GetFullNum(x, i)
                yFullNum = GetFullNum(y, i)
                '用数字大小相互比较

                If Convert.ToDecimal(xFullNum) > Convert.ToDecimal(yFullNum) Then
                    res = 1
                    Exit For
                ElseIf Convert.ToDecimal(xFullNum) < Convert.ToDecimal(yFullNum) Then
                    res = -1
                    Exit For
                Else
                    ' Equal values with different lengths, such as "07" and "7", advance i by the
                    ' shorter run's length minus 1.
                    Dim nMin As Integer = 0
                    If xFullNum.Length > yFullNum.Length Then
                        nMin = yFullNum.Length - 1
                    Else
                        nMin = xFullNum.Length - 1
                    End If
                    If nMin >= 0 Then
                        i = i + nMin

                    End If
                End If
            Else
                If xChar > yChar Then
                    res = 1
                    Exit For
                ElseIf xChar < yChar Then
                    res = -1
                    Exit For
                End If
            End If

        Next
        If res = 0 Then
            '说明前面相同，再用字符串多的大
            If x.Length > y.Length Then
                res = 1
            ElseIf x.Length < y.Length Then
                res = -11
            End If
        End If

        Return res

    End Function
    ''' <summary>
    ''' 获取完整的数字字符串
    ''' </summary>
    Private Function GetFullNum(s As String, startPos As Integer) As String
        On Error Resume Next
        Dim rst As String = ""
        Dim xChar As Char
        For pos As Integer = startPos To s.Length - 1
            xChar = s(pos)
            If xChar >= "0" And xChar <= "9" Then
                rst &= xChar
            Else
                Exit For
            End If
        Next
        Return rst

    End Function
End Class
End Namespace
