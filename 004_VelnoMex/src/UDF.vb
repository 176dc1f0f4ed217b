' Builds 360-column tables indexed by degree from a data area whose first row is a header. The
' first output row holds 1 to 360, and each later row holds a value across its own span of degrees
' and 0 elsewhere. AssistSR gives each data row one span, sized by its share of the last column
' (or equal spans when type is 1), and fills it with the row's second-column value. AssistMR gives
' each data column an equal span and fills it with running totals down the rows. Both return a row
' chosen through Application.Index.
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class UDF

    Public Function AssistSR(ByVal area As Object, ByVal type As Integer, Optional ByVal index As Integer = 0)

        On Error Resume Next
        If isRangeRef(area) = False Then                                    '参数不正确
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim objArea As Excel.Range = area
        Dim arrRows(,) As Object = area.value
        Dim columnsCount As Long = objArea.Columns.Count
        Dim rowsCount As Long = objArea.Rows.Count
        If columnsCount < 2 Or rowsCount < 2 Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' An index beyond the row count returns a one-element array holding 0.
        If index > rowsCount Then Return New Integer(0) {}
        Dim total As Double = 0  '求和临时变量
        ' numR(k) is the cumulative angle reached after k data rows; numR(0) stays 0.
        Dim numR(rowsCount - 1) As Double '每行数据累计角度
        Dim ratio As Double = 0  '数据比例
        Dim j As Integer

        '计算每行的数据比例和角度
        If type = 1 Then
            ' 获取行数
            total = rowsCount - 1

            ' Type 1 makes equal slices: four data rows end at 90, 180, 270 and 360 degrees.
            For i = 1 To CInt(total)
                ratio = i / total
                numR(i) = ratio * 360
            Next
        Else
            '求所有的和，用于求任一行所占的比例
            For i = 2 To rowsCount
                total += Double.Parse(arrRows(i, columnsCount))
            Next

            '计算各行的比例和角度
            For i = 2 To rowsCount
                ' Example: last-column values 1 and 3 give angles 90 and 360.
                ratio += Double.Parse(arrRows(i, columnsCount)) / total
                numR(i - 1) = ratio * 360   'ratio=（每个行值/求”行值“的和）*360
            Next

        End If

        '生成输出数组
        Dim arr(rowsCount - 1, 359) As Object
        For i = 1 To rowsCount
            j = 1
            Do
                If i = 1 Then
                    arr(i - 1, j - 1) = j
                Else
                    ' Row i fills the degrees above numR(i - 2) up to numR(i - 1), so in that
                    ' example row 2 covers 1 to 90 and row 3 covers 91 to 360.
                    If j > numR(i - 2) And j <= numR(i - 1) Then
                        arr(i - 1, j - 1) = Double.Parse(arrRows(i, 2))
                    Else
                        arr(i - 1, j - 1) = 0
                    End If
                End If
                j += 1
            Loop While j <= 360
        Next

        '返回输出
        Return GLB.xlApp.index(arr, index)

    End Function


    '辅助区域构建通用函数，参数：数据区域、返回行列标识、返回索引
    Public Function AssistMR(ByVal area As Object, Optional ByVal index As Integer = 0)

        On Error Resume Next
        If isRangeRef(area) = False Then                                    '参数不正确
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim arr
        Dim aRange As Excel.Range = area
        Dim arrRows(,) As Object = aRange.Value
        Dim columnsCount As Long = aRange.Columns.Count
        Dim rowsCount As Long = aRange.Rows.Count

        If columnsCount < 2 Or rowsCount < 2 Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If index > rowsCount Then Return New Integer(0) {}

        Dim ir, ic As Integer
        Dim arrRC(rowsCount - 1, columnsCount - 1) As Double
        Dim stepNum As Double  '数据比例

        Dim degree, index_new, index_old As Integer

        '1.求行数
        '求累加值
        For ir = 2 To rowsCount    '行数
            For ic = 2 To columnsCount    '列数
                If ir = 2 Then
                    arrRC(ir - 1, ic - 1) = Double.Parse(arrRows(ir, ic))
                Else
                    ' Running total down each column, starting from the first data row.
                    arrRC(ir - 1, ic - 1) = arrRC(ir - 2, ic - 1) + Double.Parse(arrRows(ir, ic))
                End If
            Next
        Next

        arr = New Object(rowsCount - 1, 359) {}
        ' Each data column gets 360 / (columns - 1) degrees; ROUNDUP(degree / stepNum) picks the
        ' column.
        stepNum = 360 / (columnsCount - 1)
        index_old = 0
        For ir = 0 To rowsCount - 1
            For degree = 0 To 359
                If ir = 0 Then
                    arr(ir, degree) = (degree + 1)
                Else
                    index_new = GLB.xlApp.RoundUp(degree / stepNum, 0)
                    ' When the computed column changes, that degree gets 0 instead of a total,
                    ' leaving a 0 at the start of each column's span.
                    If index_new <> index_old Then
                        arr(ir, degree) = 0
                        index_old = index_new
                    Else
                        arr(ir, degree) = arrRC(ir, index_new)
                    End If
                End If
            Next  '360度
        Next  '行数


        Return GLB.xlApp.index(arr, index)

    End Function
End Class
End Namespace
