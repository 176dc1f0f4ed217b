' Looks up rows of a range whose key columns equal a lookup value and returns a chosen column: the
' nt-th match from the top when nt is positive, all matches joined by commas when nt is -1, and
' the last match for any other nt. MLookup validates the arguments and sends areas of 65536 rows
' or more to MLookupGetRltRange, which first trims to the used range; smaller areas go to
' MLookupGetRltReference. Both build the key the same way, and no match returns #N/A.
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class UDF


    Public Function MLookup(ByVal v As Object, ByVal area As Object, ByVal colIndex As Integer, ByVal nt As Integer)

        On Error Resume Next

        If v Is Nothing Then                                    '第一参数为空
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        If String.IsNullOrEmpty(colIndex) = True Then               '第三参数为空
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        If String.IsNullOrEmpty(nt) = True Then               '第四参数为空
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        If isRangeRef(area) = False Then                                    '第二参数不正确
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim lookupValue, result

        '获取第一参数值
        If Common.isRangeRef(v) = True Then
            ' A multi-cell reference gives a 2-D array here, which the helpers treat as a compound
            ' key; a single cell gives a scalar.
            lookupValue = v.Value
        Else
            lookupValue = v.ToString()
        End If

        Dim aRange As Excel.Range = area
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' Whole-column references such as A:C have at least 65536 rows, so they take the trimming
        ' path.
        If aRange.Rows.Count >= 65536 Then
            result = MLookupGetRltRange(lookupValue, aRange, colIndex, nt)
        Else
            result = MLookupGetRltReference(lookupValue, aRange, colIndex, nt)
        End If

        Return result
    End Function

    Private Function MLookupGetRltReference(ByVal keyValue As Object, ByVal area As Excel.Range, ByVal colIndex As Integer, ByVal nt As Integer)
        On Error Resume Next
        ' Value is a 1-based 2-D array, so rows and colIndex count from 1 within the area.
        Dim rows(,) As Object = area.Value
        Dim keyPartCount As Integer = 0
        Dim joinedKey As String = ""
        Dim keyPart As String = ""
        Dim rowKey As String
        Dim matchCount As Integer = 0

        ' A multi-cell key joins its non-empty parts, and keyPartCount counts them. Rows are then
        ' compared by joining their first keyPartCount columns. There is no separator, so keys
        ' "A","1" and a row "A1","" both give "A1".
        If IsArray(keyValue) Then
            For Each value As String In keyValue
                keyPart = value
                If keyPart <> "" Then
                    joinedKey &= keyPart
                    keyPartCount += 1
                End If
            Next
        Else
            joinedKey = keyValue
        End If

        If nt > 0 Then
            For i As Integer = 1 To UBound(rows) '遍历数组每行
                rowKey = ""
                ' Columns are joined only for a key of two or more non-empty parts; a scalar key
                ' or a single part compares column 1 alone. Example: key cells "A" and "1" give
                ' "A1" and match a row whose first two columns are "A" and "1".
                If keyPartCount > 1 Then
                    For ii As Integer = 0 To keyPartCount - 1
                        rowKey &= rows(i, ii + 1)
                    Next
                Else
                    rowKey = rows(i, 1)
                End If
                If rowKey = joinedKey Then
                    matchCount += 1
                    ' matchCount counts matches from the top, so nt = 2 returns colIndex of the
                    ' second matching row.
                    If matchCount = nt Then Return rows(i, colIndex)
                End If
            Next
        ElseIf nt = -1 Then
            Dim strRlt As String = ""
            For i As Integer = 1 To UBound(rows) '遍历数组每行
                rowKey = ""
                If keyPartCount > 1 Then
                    For ii As Integer = 0 To keyPartCount - 1
                        rowKey &= rows(i, ii + 1)
                    Next
                Else
                    rowKey = rows(i, 1)
                End If
                If rowKey = joinedKey Then
                    strRlt &= "," & rows(i, colIndex)
                End If
            Next
            ' Drops the comma added before the first value: ",x,y" becomes "x,y".
            Return Right(strRlt, Len(strRlt) - 1)
        Else
            ' Scanning upward makes the first hit the last matching row.
            For i As Integer = UBound(rows) To 1 Step -1 '遍历数组每行
                rowKey = ""
                If keyPartCount > 1 Then
                    For ii As Integer = 0 To keyPartCount - 1
                        rowKey &= rows(i, ii + 1)
                    Next
                Else
                    rowKey = rows(i, 1)
                End If
                If rowKey = joinedKey Then
                    Return rows(i, colIndex)
                End If
            Next
        End If

        '无结果,返回错误值
        Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
    End Function
    Private Function MLookupGetRltRange(ByVal keyValue As Object, ByVal area As Excel.Range, ByVal colIndex As Integer, ByVal nt As Integer)
        On Error Resume Next
        '匹配区域的实际范围，无空行空列等空白行/列
        Dim r As Excel.Range = area
        ' Intersect with UsedRange limits the scan to rows that hold data, so a whole-column
        ' reference does not read every sheet row. The array indexes then start at the first used
        ' row inside area.
        r = r.Application.Intersect(r, r.Worksheet.UsedRange)
        '获取数组数据
        Dim arrRows = r.Value
        Dim keyPartCount As Integer = 0
        Dim joinedKey As String = ""
        Dim keyPart As String = ""
        Dim rowKey As String
        Dim matchCount As Integer = 0

        If IsArray(keyValue) Then
            For Each value As String In keyValue
                keyPart = value
                If keyPart <> "" Then
                    joinedKey &= keyPart
                    keyPartCount += 1
                End If
            Next
        Else
            joinedKey = keyValue
        End If

        If nt > 0 Then
            For i As Integer = 1 To UBound(arrRows) '遍历数组每行
                rowKey = ""
                If keyPartCount > 1 Then
                    For ii As Integer = 1 To keyPartCount
                        rowKey &= arrRows(i, ii)
                    Next
                Else
                    rowKey = arrRows(i, 1)
                End If
                If rowKey = joinedKey Then
                    matchCount += 1
                    If matchCount = nt Then Return arrRows(i, colIndex)
                End If
            Next
        ElseIf nt = -1 Then
            Dim strRlt As String = ""
            For i As Integer = 1 To UBound(arrRows) '遍历数组每行
                rowKey = ""
                If keyPartCount > 1 Then
                    For ii As Integer = 1 To keyPartCount
                        rowKey &= arrRows(i, ii)
                    Next
                Else
                    rowKey = arrRows(i, 1)
                End If
                If rowKey = joinedKey Then
                    strRlt &= "," & arrRows(i, colIndex)
                End If
            Next
            Return Right(strRlt, Len(strRlt) - 1)
        Else
            For i As Integer = UBound(arrRows) To 1 Step -1 '遍历数组每行
                rowKey = ""
                If keyPartCount > 1 Then
                    For ii As Integer = 1 To keyPartCount
                        rowKey &= arrRows(i, ii)
                    Next
                Else
                    rowKey = arrRows(i, 1)
                End If
                If rowKey = joinedKey Then
                    Return arrRows(i, colIndex)
                End If
            Next
        End If

        '无结果,返回错误值
        Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
    End Function

End Class
End Namespace
