' Keeps a column-oriented table whose fields can be added at run time, with rows identified by
' string keys mapped to sequential indices. Callers get a row index from GetRowIndexByKey and a
' column index from AddField or fIndex, then write, accumulate or read cells. Writing past the
' current size pads the column with Nothing and adds "untitled" columns. Position i in fs names
' the value list at vs(i).
Imports VelnoMex.Utils

Namespace CollectAlg
''' <summary>
''' 动态字段的二维表，实现字段的动态添加
''' </summary>
Public Class FieldsDyDT
    Dim fs As New List(Of String) '字段集
    Dim vs As New List(Of List(Of Object)) '值集合
    Public dicK As New Dictionary(Of String, Integer) '行索引集合
    ''' <summary>
    ''' Linear search by exact name; the first match wins, so duplicate names resolve to the lowest
    ''' column, and -1 means absent.
    ''' </summary>
    Public Function fIndex(fieldName As String) As Integer
        For i = 0 To fs.Count - 1
            If fs(i) = fieldName Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Out-of-range indices give an empty string rather than throwing.
    ''' </summary>
    Public Function f(idx As Integer) As String
        If idx >= 0 And idx <= fs.Count - 1 Then
            Return fs(idx)
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Adds the name and its empty value list together so fs and vs stay the same length.
    ''' </summary>
    Public Function AddField(fName As String) As Integer '返回的是字段所在的列号
        vs.Add(New List(Of Object))
        fs.Add(fName)
        Return fs.Count - 1
    End Function

    ''' <summary>
    ''' A new key gets the prior key count as its index, so keys number 0, 1, 2…; repeating a key
    ''' returns its original index.
    ''' </summary>
    Public Function GetRowIndexByKey(keyStr As String) As Integer
        If dicK.ContainsKey(keyStr) Then
            Return dicK(keyStr)
        Else
            Dim ri As Integer = dicK.Count - 1 + 1
            dicK.Add(keyStr, ri)
            Return ri
        End If

    End Function
    ''' <summary>
    ''' Counts registered keys, which can differ from any column's length, since columns only grow
    ''' when written.
    ''' </summary>
    Public Function Rows() As Integer
        Return dicK.Count
    End Function
    Public Function Cols() As Integer
        Return vs.Count
    End Function
    ''' <summary>
    ''' Example: with 2 columns, colIdx 4 adds 4-(2-1)=3 "untitled" columns, making 0..4 valid; rows
    ''' are padded the same way.
    ''' </summary>
    Public Function WriteValue(rowIdx As String, colIdx As Integer, v As Object) As Boolean
        Dim vvs As List(Of Object)
        If colIdx > vs.Count - 1 Then
            For i = 1 To colIdx - (vs.Count - 1)
                vs.Add(New List(Of Object))
                fs.Add("untitled")
            Next
        End If
        vvs = vs(colIdx)
        If rowIdx > vvs.Count - 1 Then
            For i = 1 To rowIdx - (vvs.Count - 1)
                vvs.Add(Nothing)
            Next
        End If

        vvs(rowIdx) = v
        Return True
    End Function
    ''' <summary>
    ''' 写值，要大于判断是否已有值的逻辑
    ''' </summary>
    Public Function AppendValue(rowIdx As String, colIdx As Integer, v As Object) As Boolean
        Dim vvs As List(Of Object)
        If colIdx > vs.Count - 1 Then
            For i = 1 To colIdx - (vs.Count - 1)
                AddField("untitled")
            Next
        End If
        vvs = vs(colIdx)
        If rowIdx > vvs.Count - 1 Then
            For i = 1 To rowIdx - (vvs.Count - 1)
                vvs.Add(Nothing)
            Next
        End If

        ' Nothing leaves the cell unchanged, and an Excel error value is rejected with False.
        If v Is Nothing Then Return True

        If ExcelErrorHelper.IsError(v) Then Return False

        Dim ov As Object = vvs(rowIdx)
        If ov Is Nothing Then
            vvs(rowIdx) = v
        Else
            ' Two numbers are summed as doubles, so 3 then 4 gives 7; any other pair is joined as
            ' text, as in "a|b".
            If IsNumeric(ov) And IsNumeric(v) Then
                vvs(rowIdx) = Convert.ToDouble(ov) + Convert.ToDouble(v)
            Else
                vvs(rowIdx) = ov.ToString + "|" + v.ToString
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' Cells never written, in either dimension, read as Nothing.
    ''' </summary>
    Public Function ReadValue(rowIdx As String, colIdx As Integer) As Object
        If colIdx > vs.Count - 1 Then Return Nothing
        Dim vvs As List(Of Object) = vs(colIdx)

        If rowIdx > vvs.Count - 1 Then Return Nothing

        Return vvs(rowIdx)
    End Function
End Class
End Namespace
