' Gathers values into a column-oriented table whose rows are identified by key strings, then
' collapses each cell according to its field's type. Each column is a list of cells, and the
' starting columns follow the FieldObj list given to the constructor, which fLst keeps for Adjust.
' Callers first get a row index for a key with GetRowIndexByKey, then call AppendValue repeatedly,
' which joins several values for the same cell with "$$". Adjust then splits each cell on "$$" and
' replaces it, through WriteValue, with a sum, a join, a distinct join, a counted join, the first
' value or a count.
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace CollectAlg
Public Class FieldsDT
    '列集合
    Private colNames As New List(Of String)
    ''' <summary>
    ''' Column-major storage indexed as dt(col)(row); a column list may be shorter than Rows, and
    ''' its missing cells read as Nothing.
    ''' </summary>
    Private dt As New List(Of List(Of Object))
    '记录key和row的关系
    Public dicK As New Dictionary(Of String, Integer)
    Private fLst As New List(Of FieldObj)
    '强制进行规范化处理。确保和字段列表一一对应
    Public Sub New(ByVal _foLst As List(Of FieldObj))
        For Each fo In _foLst
            colNames.Add(fo.name)
        Next
        For Each v In _foLst
            Dim c As New List(Of Object)
            dt.Add(c)
        Next
        fLst = _foLst

    End Sub

    ''' <summary>
    ''' Linear search by exact name that returns the first match, or -1 when the name is absent.
    ''' </summary>
    Public Function fIndex(ByVal fieldName As String) As Integer
        For i = 0 To colNames.Count - 1
            If colNames(i) = fieldName Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Returns the column name, or an empty string for an out-of-range index.
    ''' </summary>
    Public Function f(ByVal idx As Integer) As String
        If idx >= 0 And idx <= colNames.Count - 1 Then Return colNames(idx) Else Return ""
    End Function
    ''' <summary>
    ''' Adds an empty column at the end and returns its index; duplicate names are not checked.
    ''' </summary>
    Public Function AddField(ByVal fName As String) As Integer
        Dim vc As New List(Of Object)
        dt.Add(vc)
        colNames.Add(fName)

        Return colNames.Count - 1
    End Function
    Public Function GetRowIndexByKey(ByVal keyStr As String) As Integer
        If dicK.ContainsKey(keyStr) Then Return dicK(keyStr)

        ' dicK.Count - 1 + 1 is simply the current count, so the first new key gets row 0 and the
        ' next gets row 1.
        Dim k As Integer = dicK.Count - 1 + 1
        dicK.Add(keyStr, k)
        Return k
    End Function
    Public Function Rows() As Integer
        Return dicK.Count

    End Function
    Public Function Cols() As Integer
        Return dt.Count

    End Function
    ''' <summary>
    ''' Grows the table as needed, then merges v into the cell; appending "a" and then "b" to one
    ''' cell leaves "a$$b". Nothing only pads the column, and a value for which
    ''' ExcelErrorHelper.IsError is True is rejected with False after padding.
    ''' </summary>
    Public Function AppendValue(ByVal rowIdx As String, ByVal colIdx As Integer, ByVal v As Object) As Boolean
        ' Example: with 2 columns and colIdx 3, c = 3 - 1 = 2, so two "--new--" columns are added,
        ' giving indexes 2 and 3.
        If colIdx > dt.Count - 1 Then
            Dim c As Integer = colIdx - (dt.Count - 1)
            Dim i As Integer
            For i = 1 To c
                AddField("--new--")
            Next
        End If
        Dim vLst As List(Of Object) = dt(colIdx)
        ' Example: for rowIdx 4 in a column of 2 cells, c = 4 - 1 = 3 Nothing cells are added, so
        ' index 4 exists.
        If rowIdx > vLst.Count - 1 Then
            Dim c As Double = rowIdx - (vLst.Count - 1)
            Dim i As Double
            For i = 1 To c
                vLst.Add(Nothing)
            Next
        End If
        If v Is Nothing Then Return True
        If ExcelErrorHelper.IsError(v) = True Then Return False
        Dim ov = vLst(rowIdx)
        If ov Is Nothing Then
            vLst(rowIdx) = v
        Else
            vLst(rowIdx) = ov.ToString & "$$" & v.ToString
        End If

        Return True

    End Function
    ''' <summary>
    ''' Grows the table the same way as AppendValue but overwrites the cell, including with Nothing
    ''' or an error value; Adjust uses it to store collapsed results.
    ''' </summary>
    Public Function WriteValue(ByVal rowIdx As String, ByVal colIdx As Integer, ByVal v As Object) As Boolean
        If colIdx > dt.Count - 1 Then
            Dim c As Integer = colIdx - (dt.Count - 1)
            Dim i As Integer
            For i = 1 To c
                dt.Add(New List(Of Object))
                colNames.Add("--new--")
            Next
        End If
        Dim vLst As List(Of Object) = dt(colIdx)
        If rowIdx > vLst.Count - 1 Then
            Dim c As Double = rowIdx - (vLst.Count - 1)
            Dim i As Double
            For i = 1 To c
                vLst.Add(Nothing)
            Next
        End If

        vLst(rowIdx) = v
        Return True

    End Function
    ''' <summary>
    ''' Out-of-range reads return Nothing rather than throwing, so short columns behave as empty
    ''' cells.
    ''' </summary>
    Public Function ReadValue(ByVal rowIdx As String, ByVal colIdx As Integer) As Object
        If colIdx > dt.Count - 1 Then Return Nothing
        Dim vLst As List(Of Object) = dt(colIdx)
        If rowIdx > vLst.Count - 1 Then Return Nothing
        Return vLst(rowIdx)

    End Function
    ''' <summary>
    ''' Meant to run once all values are appended. Returns False when columns were added beyond the
    ''' constructor's field list or when there are none, because fLst(i) supplies column i's type.
    ''' Nothing cells stay Nothing, and field types not listed here are left unchanged.
    ''' </summary>
    Public Function Adjust() As Boolean
        If Me.Cols <> fLst.Count Then Return False
        If Me.Cols = 0 Then Return False
        Dim i As Integer
        For i = 0 To Me.Cols - 1
            Dim ft As String = fLst(i).ftype
            Select Case ft
                Case FTypeV.sum
                    Dim j As Integer
                    For j = 0 To Me.Rows - 1
                        Dim cellValue = Me.ReadValue(j, i)
                        If cellValue Is Nothing Then
                        Else
                            Me.WriteValue(j, i, SumValues(cellValue))
                        End If
                    Next
                Case FTypeV.concat
                    Dim j As Integer
                    For j = 0 To Me.Rows - 1
                        Dim cellValue = Me.ReadValue(j, i)
                        If cellValue Is Nothing Then
                        Else
                            Me.WriteValue(j, i, ConcatValues(cellValue))
                        End If
                    Next
                Case FTypeV.concat_set
                    Dim j As Integer
                    For j = 0 To Me.Rows - 1
                        Dim cellValue = Me.ReadValue(j, i)
                        If cellValue Is Nothing Then
                        Else
                            Me.WriteValue(j, i, ConcatCountedValues(cellValue))
                        End If
                    Next
                Case FTypeV.summary
                    Dim j As Integer
                    For j = 0 To Me.Rows - 1
                        Dim cellValue = Me.ReadValue(j, i)
                        If cellValue Is Nothing Then
                        Else
                            Me.WriteValue(j, i, ConcatDistinctValues(cellValue))
                        End If
                    Next
                Case FTypeV.summary_unit
                    Dim j As Integer
                    For j = 0 To Me.Rows - 1
                        Dim cellValue = Me.ReadValue(j, i)
                        If cellValue Is Nothing Then
                        Else
                            Me.WriteValue(j, i, FirstValue(cellValue))
                        End If
                    Next
                Case FTypeV.count
                    Dim j As Integer
                    For j = 0 To Me.Rows - 1
                        Dim cellValue = Me.ReadValue(j, i)
                        If cellValue Is Nothing Then
                        Else
                            Me.WriteValue(j, i, CountValues(cellValue))
                        End If
                    Next

            End Select
        Next
        Return True
    End Function

    ''' <summary>
    ''' Splits on the literal "$$" joiner used by AppendValue; Nothing gives an empty list.
    ''' </summary>
    Private Function SplitValues(ByVal a) As List(Of Object)
        On Error Resume Next
        Dim colLst As New List(Of Object)
        If a Is Nothing Then Return colLst
        Dim spls() As String = Text.RegularExpressions.Regex.Split(a.ToString, "\$\$")
        For Each v In spls
            colLst.Add(v)
        Next
        Return colLst
    End Function
    ''' <summary>
    ''' Example: "1$$x$$2.5" gives 1 + 2.5 = 3.5, because non-numeric parts are skipped.
    ''' </summary>
    Private Function SumValues(ByVal a) As Double
        Dim lst As List(Of Object) = SplitValues(a)
        Dim v As Double = 0
        For Each vv In lst
            If vv Is Nothing Then
            ElseIf IsNumeric(vv) Then
                v += Convert.ToDouble(vv)
            End If
        Next
        Return v
    End Function
    ''' <summary>
    ''' Example: "a$$b$$a" gives "a/b/a".
    ''' </summary>
    Private Function ConcatValues(ByVal a) As String
        Dim lst As List(Of Object) = SplitValues(a)
        Dim v As String = ""
        For Each vv In lst
            If vv Is Nothing Then
            ElseIf v = "" Then
                v = vv.ToString
            Else
                v &= "/" & vv.ToString
            End If
        Next
        Return v
    End Function
    ''' <summary>
    ''' Keeps one entry per distinct part text, so "a$$b$$a" gives "a/b".
    ''' </summary>
    Private Function ConcatDistinctValues(ByVal a) As String
        Dim lst As List(Of Object) = SplitValues(a)
        Dim v As String = ""

        Dim dataDic As New Dictionary(Of String, Integer)
        For Each vv As String In lst
            If vv Is Nothing Then
            Else
                If dataDic.ContainsKey(vv) Then
                    dataDic(vv) = dataDic(vv) + 1
                Else
                    dataDic.Add(vv, 1)
                End If
            End If

        Next
        For Each kv As KeyValuePair(Of String, Integer) In dataDic
            If v = "" Then
                v = kv.Key
            Else
                v &= "/" & kv.Key
            End If
        Next
        Return v
    End Function
    ''' <summary>
    ''' Counts each distinct part and writes its text, then "(", then its count; for example,
    ''' "a$$b$$a" gives "a(2/b(1".
    ''' </summary>
    Private Function ConcatCountedValues(ByVal a) As String
        Dim lst As List(Of Object) = SplitValues(a)
        Dim v As String = ""

        Dim dataDic As New Dictionary(Of String, Integer)
        For Each vv As String In lst
            If vv Is Nothing Then
            Else
                If dataDic.ContainsKey(vv) Then
                    dataDic(vv) = dataDic(vv) + 1
                Else
                    dataDic.Add(vv, 1)
                End If
            End If
        Next
        For Each kv As KeyValuePair(Of String, Integer) In dataDic
            If v = "" Then
                v = kv.Key & "(" & kv.Value.ToString
            Else
                v &= "/" & kv.Key & "(" & kv.Value.ToString
            End If

        Next
        Return v
    End Function
    ''' <summary>
    ''' Returns the number of parts: "a$$b" gives 2, and a cell with no joiner gives 1.
    ''' </summary>
    Private Function CountValues(ByVal a) As Integer
        Dim lst As List(Of Object) = SplitValues(a)
        Dim v As Integer = 0
        For Each vv In lst
            If vv Is Nothing Then
            Else
                v += 1
            End If
        Next
        Return v
    End Function
    ''' <summary>
    ''' Example: "a$$b" gives "a".
    ''' </summary>
    Private Function FirstValue(ByVal a) As Object
        Dim lst As List(Of Object) = SplitValues(a)
        If lst.Count > 0 Then
            Return lst(0)
        End If
        Return Nothing
    End Function


End Class
End Namespace
