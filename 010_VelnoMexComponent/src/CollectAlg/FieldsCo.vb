' Groups the rows of Excel ranges by one or more key columns and gathers their values into result
' arrays. FieldsCoMain makes either a FieldsCo or a FieldsDyCo and passes every call on to it. For
' each range, FieldsCo.DealOneWs builds an AreaFields, which reads the column names and the cell
' values. It then finds the key and value columns by name, joins each row's key cells with "$*$",
' and adds the row's values to the FieldsDT row for that key. FieldsDT lives as long as the
' FieldsCo, so several ranges add to the same rows. Call DealOneWs first, then GetFinalKeyData and
' GetFinalData.
Imports System.Text.RegularExpressions
Imports VelnoMex.Utils

Namespace CollectAlg
Public Class FieldType
    Public Const CalSum = "求和"
    Public Const CalConnect = "连接"
    Public Const CalConnectNoRep = "连接（保留唯一值）"
    Public Const CalConnectCount = "连接（统计个数）"
    Public Const CalFirst = "首个出现值"
    Public Const CalCount = "计数"
End Class

''' <summary>
''' One requested output field: name is looked up among the area's column names by FieldsCo, and the
''' object is passed to FieldsDT as part of moduleLst.
''' </summary>
Public Class FieldObj
    Public name As String
    Public ftype As String
End Class

''' <summary>
''' fieldLst and fieldIdxLst are filled in step, so entry i always belongs to range column i+1.
''' </summary>
Public Class AreaFields
    Private _ri, _headerRows, _tailRows As Integer
    Public usedRange As Microsoft.Office.Interop.Excel.Range = Nothing
    Private _isModeFileldName As Boolean = True
    ''' <summary>
    ''' Filled from usedRange.Value, giving a 1-based array, so data(r, c) uses range-relative row
    ''' numbers and the column numbers from fIndex directly. Init turns away ranges of one cell, so
    ''' Value is always an array here.
    ''' </summary>
    Public data(,) As Object
    Public fieldLst As List(Of String) = New List(Of String)
    Public fieldIdxLst As List(Of Integer) = New List(Of Integer)
    Public Sub New(ByVal _usedRange As Microsoft.Office.Interop.Excel.Range, ByVal _ri As Integer, ByVal _isModeFileldName As Boolean, ByVal _headerRows As Integer, ByVal _tailRows As Integer) 'match
        usedRange = _usedRange
        Me._ri = _ri
        Me._headerRows = _headerRows
        Me._tailRows = _tailRows
        Me._isModeFileldName = _isModeFileldName
    End Sub
    ''' <summary>
    ''' Checks the range and the row settings first; only when all checks pass does it build the
    ''' field names and read the values.
    ''' </summary>
    Public Function Init(ByRef errMsg As String) As Boolean
        If usedRange Is Nothing Then
            errMsg = "匹配区域为空"
            Return False
        End If
        If usedRange.Cells.Count <= 1 Then
            errMsg = "匹配区域太小"
            Return False
        End If
        If _isModeFileldName Then
            If _ri <= 0 Then
                errMsg = "匹配区域代表列名的行号要大于0"
                Return False
            End If
            If usedRange.Rows.Count < _ri Then
                errMsg = "匹配区域的行数小于代表列名的行号"
                Return False
            End If
        End If
        ' Makes sure at least one data row is left. For example, 10 rows with 5 header rows and 5
        ' tail rows is rejected.
        If _headerRows + _tailRows >= usedRange.Rows.Count Then
            errMsg = "头行数和尾行数之和大于等于匹配区域的行数"
            Return False
        End If
        fixfieldLst()
        data = usedRange.Value
        Return True
    End Function
    ''' <summary>
    ''' Linear search that returns a 1-based column number, or -1 if the name is absent. If a name
    ''' appears twice, the first column wins.
    ''' </summary>
    Public Function fIndex(ByVal f As String)
        For i As Integer = 0 To fieldLst.Count - 1
            If fieldLst(i) = f Then
                Return i + 1
            End If
        Next
        Return -1
    End Function
    Private Function fixfieldLst() As Boolean
        ' Errors in this routine are not passed to the caller; execution goes on at the next
        ' statement.
        On Error Resume Next
        ' Without a name row, each column is named by its first cell through
        ' RangeHelper.GetColName.
        If _isModeFileldName = False Then
            For i = 1 To usedRange.Columns.Count
                Dim rn As Microsoft.Office.Interop.Excel.Range = usedRange.Cells(1, i)
                fieldLst.Add(RangeHelper.GetColName(rn))
                fieldIdxLst.Add(i)
            Next
        Else
            If _ri <= 0 Then
                Return False
            End If
            If usedRange.Rows.Count < _ri Then
                Return False
            End If
            For i = 1 To usedRange.Columns.Count
                ' _ri is a row number inside the range, starting at 1. An empty cell is stored as
                ' "" so it can still be matched.
                Dim s As String = usedRange.Cells(_ri, i).Value
                If s Is Nothing Then
                    s = ""
                End If
                fieldLst.Add(s)
                fieldIdxLst.Add(i)
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' Rows are counted inside the range. For example, 10 rows with 1 header row and 2 tail rows
    ''' give data rows 2 to 8.
    ''' </summary>
    Public Function DataBeginRow() As Integer
        Return _headerRows + 1
    End Function
    Public Function DataEndRow() As Integer
        Return usedRange.Rows.Count - _tailRows
    End Function

End Class

Public Class FieldsCoMain
    Private mustDyKey As Boolean = False
    Private FCo As FieldsCo = Nothing
    Private FDyCo As FieldsDyCo = Nothing
    ''' <summary>
    ''' Only the second test decides: a missing or empty field list picks FieldsDyCo, and a
    ''' non-empty list picks FieldsCo. Only one of the two is created.
    ''' </summary>
    Public Sub New(ByVal _keyLst As List(Of String), ByVal _foLst As List(Of FieldObj))
        If _foLst Is Nothing Then
            mustDyKey = True
        Else
            mustDyKey = False
        End If
        If _foLst Is Nothing OrElse _foLst.Count <= 0 Then
            mustDyKey = True
        Else
            mustDyKey = False
        End If

        If (mustDyKey = False) Then
            FCo = New FieldsCo(_keyLst, _foLst)
        Else
            FDyCo = New FieldsDyCo(_keyLst)
        End If
    End Sub

    Public Function DealOneWs(ByVal _usedRange As Microsoft.Office.Interop.Excel.Range, ByVal _ri As Integer, ByVal _isModeFileldName As Boolean, ByVal _headerRows As Integer, ByVal _tailRows As Integer, ByRef errMsg As String) As Boolean
        If (mustDyKey = False) Then
            Return FCo.DealOneWs(_usedRange, _ri, _isModeFileldName, _headerRows, _tailRows, errMsg)
        End If
        Return FDyCo.DealOneWs(_usedRange, _ri, _isModeFileldName, _headerRows, _tailRows, errMsg)
    End Function
    Public Function GetFinalKeyData(ByRef errMsg As String) As Object(,)
        If (mustDyKey = False) Then
            Return FCo.GetFinalKeyData(errMsg)
        End If
        Return FDyCo.GetFinalKeyData(errMsg)
    End Function
    Public Function GetFinalData(ByRef errMsg As String) As Object(,)
        If (mustDyKey = False) Then
            Return FCo.GetFinalData(errMsg)
        End If
        Return FDyCo.GetFinalData(errMsg)
    End Function
End Class

Public Class FieldsCo
    Private moduleKeyLst As List(Of String) = New List(Of String)
    Private moduleLst As List(Of FieldObj) = New List(Of FieldObj)
    Private fDT As FieldsDT
    Private areaFs As AreaFields
    Private keyIdxLst As List(Of Integer) = New List(Of Integer)
    Private mIdxLst As List(Of Integer) = New List(Of Integer)
    Private aIdxLst As List(Of Integer) = New List(Of Integer)

    Public Sub New(ByVal _keyLst As List(Of String), ByVal _foLst As List(Of FieldObj))
        moduleKeyLst = _keyLst
        moduleLst = _foLst
        fDT = New FieldsDT(moduleLst)
    End Sub
    ''' <summary>
    ''' The column positions are worked out again for each range, because the same names may sit in
    ''' different columns on each sheet.
    ''' </summary>
    Public Function DealOneWs(ByVal _usedRange As Microsoft.Office.Interop.Excel.Range, ByVal _ri As Integer, ByVal _isModeFileldName As Boolean, ByVal _headerRows As Integer, ByVal _tailRows As Integer, ByRef errMsg As String) As Boolean
        Try
            areaFs = New AreaFields(_usedRange, _ri, _isModeFileldName, _headerRows, _tailRows)
            If areaFs.Init(errMsg) = False Then
                Return False
            End If
            keyIdxLst.Clear()
            mIdxLst.Clear()
            aIdxLst.Clear()
            ' A missing key column stops this range with an error. A missing value field is
            ' skipped further down.
            For Each k In moduleKeyLst
                Dim idx As Integer = areaFs.fIndex(k)
                If idx = -1 Then
                    errMsg = "拆分依据字段缺失，无法拆分： " + k
                    Return False
                End If
                keyIdxLst.Add(idx)
            Next
            For i = 0 To moduleLst.Count - 1
                Dim fobj = moduleLst(i)
                Dim idx As Integer = areaFs.fIndex(fobj.name)
                If idx = -1 Then
                    Continue For
                End If
                ' mIdxLst and aIdxLst stay parallel: the position in moduleLst and the matching
                ' range column.
                mIdxLst.Add(i)
                aIdxLst.Add(idx)
            Next

            Dim dataBeginRow = areaFs.DataBeginRow()
            Dim dataEndRow = areaFs.DataEndRow()
            For r = dataBeginRow To dataEndRow
                Dim s As String = ""
                For i = 0 To keyIdxLst.Count - 1
                    Dim idx = keyIdxLst(i)
                    Dim v As String = areaFs.data(r, idx)
                    If v Is Nothing Then
                        v = ""
                    End If

                    ' IIf evaluates both of its branches. Keys "A" and "B" give "A", then "A$*$B".
                    ' With no key columns, s stays "".
                    s = IIf(i = 0, "", s + "$*$") & v
                Next
                ' Rows with the same joined key, on this sheet or an earlier one, get the same
                ' kRow, so their values are added together.
                Dim kRow As Integer = fDT.GetRowIndexByKey(s)
                For i = 0 To aIdxLst.Count - 1
                    Dim mi = mIdxLst(i)
                    Dim ai = aIdxLst(i)
                    Dim v As Object = areaFs.data(r, ai)
                    fDT.AppendValue(kRow, mi, v)
                Next
            Next

            Return True
        Catch ex As Exception
            errMsg = ex.Message()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Builds rows 0 to rowCnt: row 0 holds the key names, and FieldsDT row r goes to array row
    ''' r+1.
    ''' </summary>
    Public Function GetFinalKeyData(ByRef errMsg As String) As Object(,)
        Try
            Dim arr1(,) As Object = Nothing
            Dim rowCnt = fDT.Rows()
            Dim colCnt = moduleKeyLst.Count
            If colCnt <= 0 Then
                Return Nothing
            End If
            ' ReDim takes upper bounds, so the array has rowCnt+1 rows and colCnt columns.
            ReDim arr1(rowCnt, colCnt - 1)
            For c = 0 To moduleKeyLst.Count - 1
                arr1(0, c) = moduleKeyLst(c)
            Next
            For Each kv In fDT.dicK
                Dim r = kv.Value
                Dim s As String = kv.Key
                ' Reverses the "$*$" join. Pieces past colCnt are ignored, and missing pieces
                ' leave the cells empty.
                Dim keyArr As String() = Regex.Split(s, Regex.Escape("$*$"))
                For ic = 0 To colCnt - 1
                    If ic <= keyArr.Length - 1 Then
                        arr1(r + 1, ic) = keyArr(ic)
                    End If
                Next
            Next
            Return arr1
        Catch ex As Exception
            errMsg = ex.Message()
            Return Nothing
        End Try
    End Function
    Public Function GetFinalData(ByRef errMsg As String) As Object(,)
        Try
            Dim arr1(,) As Object = Nothing
            ' Adjust runs before Rows and Cols are read, so the array size matches the final
            ' table.
            fDT.Adjust()
            Dim rowCnt = fDT.Rows()
            Dim colCnt = fDT.Cols()
            If colCnt <= 0 Then
                Return Nothing
            End If
            ReDim arr1(rowCnt, colCnt - 1)
            For ic = 0 To fDT.Cols() - 1
                ' Row 0 takes the column names from fDT.f, in the same order that ReadValue uses
                ' below.
                Dim colName = fDT.f(ic)
                arr1(0, ic) = colName
            Next
            For Each kv In fDT.dicK
                Dim r = kv.Value
                For ic = 0 To fDT.Cols() - 1
                    arr1(r + 1, ic) = fDT.ReadValue(r, ic)
                Next
            Next
            Return arr1
        Catch ex As Exception
            errMsg = ex.Message()
            Return Nothing
        End Try
    End Function
End Class
End Namespace
