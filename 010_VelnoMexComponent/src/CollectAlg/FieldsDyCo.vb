' Combines rows from one or more worksheet ranges into a FieldsDyDT table keyed by the values of
' chosen key columns. Each DealOneWs call reads one range through AreaFields and maps each of its
' field names to a table column, adding new columns by name so that later ranges reuse matching
' ones. It then appends each data row's values to the table row for that row's key. Once all
' ranges are processed, GetFinalKeyData and GetFinalData turn the table into 2-D arrays with a
' header at row 0, and their data rows match by key row index.
Imports Excel = Microsoft.Office.Interop.Excel

Namespace CollectAlg
Public Class FieldsDyCo
    Private keyLst As New List(Of String)
    Private dt As FieldsDyDT

    Private areaFields As AreaFields
    ''' <summary>
    ''' Rebuilt on each call: the AreaFields column for each key name.
    ''' </summary>
    Private keyIdxLst As New List(Of Integer)
    ''' <summary>
    ''' Rebuilt on each call: the table column for each field of the current range, parallel to
    ''' ftIdxLst.
    ''' </summary>
    Private fieldIdxLst As New List(Of Integer)
    '目标字段索引=====应该和源索引等长
    Private ftIdxLst As New List(Of Integer)

    Public Sub New(ByVal _keyLst As List(Of String))

        keyLst = _keyLst
        dt = New FieldsDyDT
    End Sub
    '在一个sheet里面处理多个列
    Public Function DealOneWs(ByVal _usedRange As Excel.Range, ByVal _ri As Integer, ByVal _isModeFileldName As Boolean, ByVal _headerRows As Integer, ByVal _tailRows As Integer, ByRef errMsg As String) As Boolean

        ' Any exception is caught and reported through errMsg with False; rows already appended
        ' before the failure stay in the table.
        Try
            areaFields = New AreaFields(_usedRange, _ri, _isModeFileldName, _headerRows, _tailRows)
            If areaFields.Init(errMsg) = False Then
                Return False
            End If
            ' These lists are cleared on each call because the index mappings differ between
            ' ranges, while dt persists across calls.
            keyIdxLst.Clear()
            fieldIdxLst.Clear()
            ftIdxLst.Clear()

            For Each v In keyLst

                Dim k As Integer = areaFields.fIndex(v)
                ' 2022-04-20改为允许找不到匹配的字段，但依然返回错误，外面捕获就充许跳过这个cell且不写入模板
                '20240112发现之前 断了headerRows改为false但依然有结果。现在改为返回false
                If k = -1 Then
                    errMsg = "找不到相应的列：" & v
                    Return False
                End If
                keyIdxLst.Add(k)
            Next
            Dim ki As Integer
            For ki = 0 To areaFields.fieldLst.Count - 1

                Dim v1 As String = areaFields.fieldLst(ki)

                Dim k1 = dt.fIndex(v1)
                If k1 = -1 Then
                    k1 = dt.AddField(v1)
                End If
                fieldIdxLst.Add(k1)
                ' The data column read for field ki is ki + 1, whereas key columns use the fIndex
                ' result directly.
                ftIdxLst.Add(ki + 1)
            Next

            Dim bi As Integer = areaFields.DataBeginRow
            Dim ei As Integer = areaFields.DataEndRow
            For si As Integer = bi To ei
                Dim kstr As String = ""
                Dim i As Integer
                For i = 0 To keyIdxLst.Count - 1

                    Dim ccIdx = keyIdxLst(i)
                    Dim kv As String = areaFields.data(si, ccIdx)
                    If kv Is Nothing Then kv = ""
                    ' Joins key parts with "$$": keys "A" and "B" give "A$$B", and an empty first
                    ' part still gives "$$B".
                    kstr = IIf(i = 0, "", kstr & "$$") & kv
                Next

                ' Rows with equal key strings share one table row, so their values are appended
                ' into the same cells.
                Dim ir As Integer = dt.GetRowIndexByKey(kstr)
                For i = 0 To ftIdxLst.Count - 1

                    Dim fi As Integer = fieldIdxLst(i)
                    Dim fti As Integer = ftIdxLst(i)
                    Dim fv = areaFields.data(si, fti)


                    dt.AppendValue(ir, fi, fv)
                Next
            Next

            Return True
        Catch ex As Exception
            errMsg = ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Returns rows 0 to Rows, where row 0 holds the key names and row k+1 holds the parts of the
    ''' key assigned row k. Returns Nothing when there are no keys.
    ''' </summary>
    Public Function GetFinalKeyData(ByRef errMsg As String) As Object(,)
        Try
            Dim v(,) As Object = Nothing
            Dim r As Integer = dt.Rows
            Dim c As Integer = keyLst.Count
            If c <= 0 Then Return Nothing

            ReDim v(0 To r, 0 To c - 1)
            Dim i As Integer
            For i = 0 To keyLst.Count - 1
                v(0, i) = keyLst(i)
            Next
            For Each kv As KeyValuePair(Of String, Integer) In dt.dicK

                Dim k As Integer = kv.Value

                Dim dkstr As String = kv.Key

                ' Splits the key back into its parts; surplus parts are ignored, and missing parts
                ' leave their cells as Nothing.
                Dim spls() As String = Text.RegularExpressions.Regex.Split(dkstr, "\$\$")
                Dim j As Integer
                For j = 0 To c - 1

                    If j > spls.Length - 1 Then Continue For
                    v(k + 1, j) = spls(j)
                Next
            Next
            Return v
        Catch ex As Exception
            errMsg = ex.Message
            Return Nothing
        End Try


    End Function
    ''' <summary>
    ''' Uses the same layout as GetFinalKeyData but covers every table column: row 0 holds the names
    ''' and row k+1 holds the cells of table row k.
    ''' </summary>
    Public Function GetFinalData(ByRef errMsg As String) As Object(,)
        Try
            Dim v(,) As Object = Nothing
            Dim r As Integer = dt.Rows
            Dim c As Integer = dt.Cols
            If c <= 0 Then Return Nothing

            ReDim v(0 To r, 0 To c - 1)
            Dim i As Integer
            For i = 0 To dt.Cols - 1
                v(0, i) = dt.f(i)
            Next
            For Each kv As KeyValuePair(Of String, Integer) In dt.dicK
                Dim k As Integer = kv.Value
                Dim j As Integer
                For j = 0 To dt.Cols - 1
                    v(k + 1, j) = dt.ReadValue(k, j)
                Next
            Next
            Return v
        Catch ex As Exception
            errMsg = ex.Message
            Return Nothing
        End Try


    End Function


End Class
End Namespace
