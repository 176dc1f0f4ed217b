Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class UDF


    ''' <summary>
    ''' Finds the rows whose leading key columns equal v and returns the value from column colIndex.
    ''' nt &gt; 0 returns the nt-th match from the top. nt = -1 joins all matches with commas. Any
    ''' other value returns the last match.
    ''' </summary>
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

        Dim v1, r

        '获取第一参数值
        If Common.isRangeRef(v) = True Then
            v1 = v.Value
        Else
            v1 = v.ToString()
        End If

        Dim aRange As Excel.Range = area
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' Areas spanning 65536 rows or more are trimmed to the UsedRange before reading.
        If aRange.Rows.Count >= 65536 Then
            r = MLookupGetRltRange(v1, aRange, colIndex, nt)
        Else
            r = MLookupGetRltReference(v1, aRange, colIndex, nt)
        End If

        Return r
    End Function

    Private Function MLookupGetRltReference(ByVal arr1 As Object, ByVal area As Excel.Range, ByVal colIndex As Integer, ByVal nt As Integer)
        On Error Resume Next
        Dim rows(,) As Object = area.Value
        Dim ic As Integer = 0
        Dim a2_value As String = ""
        Dim a1_value As String = ""
        Dim a2_value_all As String
        Dim cni As Integer = 0

        ' A multi-cell key joins its non-empty parts, and ic counts them. Rows are then compared
        ' by joining their first ic columns. There is no separator, so keys "A","1" and a row
        ' "A1","" both give "A1".
        If IsArray(arr1) Then
            For Each value As String In arr1
                a1_value = value
                If a1_value <> "" Then
                    a2_value &= a1_value
                    ic += 1
                End If
            Next
        Else
            a2_value = arr1
        End If

        ' Matches are counted from the top, so duplicates are told apart by their order.
        If nt > 0 Then
            For i As Integer = 1 To UBound(rows) '遍历数组每行
                a2_value_all = ""
                If ic > 1 Then
                    For ii As Integer = 0 To ic - 1
                        a2_value_all &= rows(i, ii + 1)
                    Next
                Else
                    a2_value_all = rows(i, 1)
                End If
                If a2_value_all = a2_value Then
                    cni += 1
                    If cni = nt Then Return rows(i, colIndex)
                End If
            Next
        ElseIf nt = -1 Then
            Dim strRlt As String = ""
            For i As Integer = 1 To UBound(rows) '遍历数组每行
                a2_value_all = ""
                If ic > 1 Then
                    For ii As Integer = 0 To ic - 1
                        a2_value_all &= rows(i, ii + 1)
                    Next
                Else
                    a2_value_all = rows(i, 1)
                End If
                If a2_value_all = a2_value Then
                    strRlt &= "," & rows(i, colIndex)
                End If
            Next
            ' Drops the comma added before the first match.
            Return Right(strRlt, Len(strRlt) - 1)
        Else
            ' Searches from the bottom, so the last matching row wins.
            For i As Integer = UBound(rows) To 1 Step -1 '遍历数组每行
                a2_value_all = ""
                If ic > 1 Then
                    For ii As Integer = 0 To ic - 1
                        a2_value_all &= rows(i, ii + 1)
                    Next
                Else
                    a2_value_all = rows(i, 1)
                End If
                If a2_value_all = a2_value Then
                    Return rows(i, colIndex)
                End If
            Next
        End If

        '无结果,返回错误值
        Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
    End Function
    Private Function MLookupGetRltRange(ByVal arr1 As Object, ByVal area As Excel.Range, ByVal colIndex As Integer, ByVal nt As Integer)
        On Error Resume Next
        '匹配区域的实际范围，无空行空列等空白行/列
        Dim r As Excel.Range = area
        ' Intersecting with UsedRange keeps whole-column references from reading over a million
        ' empty rows.
        r = r.Application.Intersect(r, r.Worksheet.UsedRange)
        '获取数组数据
        Dim arrRows = r.Value
        Dim ic As Integer = 0
        Dim a2_value As String = ""
        Dim a1_value As String = ""
        Dim a2_value_all As String
        Dim cni As Integer = 0

        If IsArray(arr1) Then
            For Each value As String In arr1
                a1_value = value
                If a1_value <> "" Then
                    a2_value &= a1_value
                    ic += 1
                End If
            Next
        Else
            a2_value = arr1
        End If

        If nt > 0 Then
            ' Range.Value arrays are 1-based, so rows and key columns start at 1.
            For i As Integer = 1 To UBound(arrRows) '遍历数组每行
                a2_value_all = ""
                If ic > 1 Then
                    For ii As Integer = 1 To ic
                        a2_value_all &= arrRows(i, ii)
                    Next
                Else
                    a2_value_all = arrRows(i, 1)
                End If
                If a2_value_all = a2_value Then
                    cni += 1
                    If cni = nt Then Return arrRows(i, colIndex)
                End If
            Next
        ElseIf nt = -1 Then
            Dim strRlt As String = ""
            For i As Integer = 1 To UBound(arrRows) '遍历数组每行
                a2_value_all = ""
                If ic > 1 Then
                    For ii As Integer = 1 To ic
                        a2_value_all &= arrRows(i, ii)
                    Next
                Else
                    a2_value_all = arrRows(i, 1)
                End If
                If a2_value_all = a2_value Then
                    strRlt &= "," & arrRows(i, colIndex)
                End If
            Next
            Return Right(strRlt, Len(strRlt) - 1)
        Else
            For i As Integer = UBound(arrRows) To 1 Step -1 '遍历数组每行
                a2_value_all = ""
                If ic > 1 Then
                    For ii As Integer = 1 To ic
                        a2_value_all &= arrRows(i, ii)
                    Next
                Else
                    a2_value_all = arrRows(i, 1)
                End If
                If a2_value_all = a2_value Then
                    Return arrRows(i, colIndex)
                End If
            Next
        End If

        '无结果,返回错误值
        Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
    End Function

End Class
End Namespace
