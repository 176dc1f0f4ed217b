Imports Microsoft.Office.Interop

''' <summary>
''' Static helpers that move ranges to and from 1-based arrays. ReadRange and WriteRange skip hidden
''' rows and columns.
''' </summary>
Public Class UnUseExcelHelper
    Public Shared Function ReadRange(ByVal rng As Excel.Range, ByRef data(,) As Object) As Boolean
        If rng Is Nothing Then Return False
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Cells.Count = 1 Then
            ' Bounds run from 0 to 1 and only (1, 1) is used, matching the 1-based arrays Excel
            ' returns for larger ranges.
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).value
        ElseIf rng.Cells.Count > 1 Then
            If RangeHelper.HasHiddenCells(rng) Then
                ' Only visible cells are read. The result is still laid out over the full bounding
                ' box, with hidden positions left as Nothing.
                Dim visibleCells As Excel.Range = rng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                ReadRange_Multi(visibleCells, data)
            Else
                data = rng.Value
            End If
        End If
        Return True
    End Function
    ''' <summary>
    ''' 适用于 HasHiddenCells(rng) 函数返回真的区域的读取 （读完后适应全范围的长宽数据，即包含隐藏的行列）
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRange_Multi(ByVal rng As Excel.Range, ByRef data(,) As Object) As Excel.Range
        If rng Is Nothing Then Return rng
        Dim wgt As Excel.Application = rng.Application
        Dim r1 As Integer = rng.Row
        Dim c1 As Integer = rng.Column
        Dim r2 As Integer = rng.Row
        Dim c2 As Integer = rng.Column
        Dim rngAll As Excel.Range = rng
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).value
        ElseIf rng.Cells.Count > 1 Then
            '------------------------------------
            For i As Integer = 1 To rng.Areas.Count
                Dim mrng As Excel.Range = rng.Areas(i)
                ' This grows the box to cover every area. For example, areas B2:C3 and E5 give
                ' rows 2 to 5 and columns 2 to 5, a 4 by 4 array.
                If mrng.Row < r1 Then r1 = mrng.Row
                If mrng.Column < c1 Then c1 = mrng.Column
                If mrng.Row + mrng.Rows.Count - 1 > r2 Then r2 = (mrng.Row + mrng.Rows.Count - 1)
                If mrng.Column + mrng.Columns.Count - 1 > c2 Then c2 = (mrng.Column + mrng.Columns.Count - 1)
            Next
            '-------------------------------------------------------
            Dim mws As Excel.Worksheet = rng.Worksheet
            rngAll = mws.Range(mws.Cells(r1, c1), mws.Cells(r2, c2))
            data = rngAll.Value
            Dim hiddenCells(,) As Boolean
            ' Same 1-based shape as data. True marks a position that lies inside an area of rng.
            ReDim hiddenCells(UBound(data, 1), UBound(data, 2))
            For ri As Integer = 1 To UBound(hiddenCells, 1)
                For ci As Integer = 1 To UBound(hiddenCells, 2)
                    hiddenCells(ri, ci) = False
                Next
            Next
            Dim mr1 As Integer = 1
            Dim mr2 As Integer = 1
            Dim mc1 As Integer = 1
            Dim mc2 As Integer = 1
            For i As Integer = 1 To rng.Areas.Count
                mr1 = rng.Areas(i).Row - r1 + 1
                mr2 = mr1 + rng.Areas(i).Rows.Count - 1
                mc1 = rng.Areas(i).Column - c1 + 1
                mc2 = mc1 + rng.Areas(i).Columns.Count - 1
                For ri As Integer = mr1 To mr2
                    For ci As Integer = mc1 To mc2
                        hiddenCells(ri, ci) = True
                    Next
                Next
            Next
            For ri As Integer = 1 To UBound(data, 1)
                For ci As Integer = 1 To UBound(data, 2)
                    ' Positions outside every area are cleared, so only cells of rng keep values.
                    If hiddenCells(ri, ci) = False Then
                        data(ri, ci) = Nothing
                    End If
                Next
            Next
        End If
        ' Returns the bounding range, so callers know where data(1, 1) sits. For a single cell it
        ' is rng itself.
        Return rngAll
    End Function

    Public Shared Function WriteRange(ByVal tar As Excel.Range, ByRef data(,) As Object, ByVal rows As Long, ByVal cols As Long) As Boolean
        If tar Is Nothing Or data Is Nothing Then Return False
        If rows * cols = 1 Then
            ' Skips arrays that have no index (1, 1).
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then
                tar.Cells(1, 1).value = data(1, 1)
            End If
        ElseIf rows * cols > 1 Then
            ' The size comes from rows and cols, not from data, so data must be 1-based and at
            ' least that large.
            tar = tar.Cells(1, 1).Resize(rows, cols)
            If RangeHelper.HasHiddenCells(tar) Then
                ' Hidden cells keep their contents; only visible cells are written.
                Dim visibleCells As Excel.Range = tar.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                WriteRange_Multi(visibleCells, data)
            Else
                tar.Value = data
            End If
        End If
        Return True
    End Function

    Public Shared Function WriteRange_Multi(ByVal rng As Excel.Range, ByRef data(,) As Object) As Excel.Range
        If rng Is Nothing Then Return rng
        Dim wgt As Excel.Application = rng.Application
        Dim r1 As Integer = rng.Row
        Dim c1 As Integer = rng.Column
        Dim r2 As Integer = rng.Row
        Dim c2 As Integer = rng.Column
        Dim rngAll As Excel.Range = rng
        If rng.Cells.Count = 1 Then
            ' data must hold index (1, 1); its bounds are not checked here.
            rng.Cells(1, 1).value = data(1, 1)
        ElseIf rng.Cells.Count > 1 Then
            '------------------------------------
            For i As Integer = 1 To rng.Areas.Count
                Dim mrng As Excel.Range = rng.Areas(i)
                If mrng.Row < r1 Then r1 = mrng.Row
                If mrng.Column < c1 Then c1 = mrng.Column
                If mrng.Row + mrng.Rows.Count - 1 > r2 Then r2 = (mrng.Row + mrng.Rows.Count - 1)
                If mrng.Column + mrng.Columns.Count - 1 > c2 Then c2 = (mrng.Column + mrng.Columns.Count)
            Next
            '-------------------------------------------------------
            Dim mws As Excel.Worksheet = rng.Worksheet
            rngAll = mws.Range(mws.Cells(r1, c1), mws.Cells(r2, c2))
            Dim hiddenCells(,) As Boolean
            ' hiddenCells follows data's bounds. data must therefore reach every area position in
            ' the bounding box, or the marking loop goes out of range.
            ReDim hiddenCells(UBound(data, 1), UBound(data, 2))
            For ri As Integer = 1 To UBound(hiddenCells, 1)
                For ci As Integer = 1 To UBound(hiddenCells, 2)
                    hiddenCells(ri, ci) = False
                Next
            Next
            Dim mr1 As Integer = 1
            Dim mr2 As Integer = 1
            Dim mc1 As Integer = 1
            Dim mc2 As Integer = 1
            For i As Integer = 1 To rng.Areas.Count
                mr1 = rng.Areas(i).Row - r1 + 1
                mr2 = mr1 + rng.Areas(i).Rows.Count - 1
                mc1 = rng.Areas(i).Column - c1 + 1
                mc2 = mc1 + rng.Areas(i).Columns.Count - 1
                For ri As Integer = mr1 To mr2
                    For ci As Integer = mc1 To mc2
                        hiddenCells(ri, ci) = True
                    Next
                Next
            Next
            For ri As Integer = 1 To UBound(data, 1)
                For ci As Integer = 1 To UBound(data, 2)
                    If hiddenCells(ri, ci) = True Then
                        ' This makes one COM call per visible cell, which is slower on large
                        ' ranges than a single block assignment.
                        rngAll.Cells(ri, ci).value = data(ri, ci)
                    End If
                Next
            Next
        End If
        Return rngAll
    End Function

    Public Shared Function ReadRange2(ByVal rng As Excel.Range, ByRef data(,) As Object) As Boolean
        If rng Is Nothing Then Return False
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            ' Value2 returns dates and currency as Doubles, without conversion.
            data(1, 1) = rng.Cells(1, 1).Value2
        ElseIf rng.Cells.Count > 1 Then
            data = rng.Value2
        End If
        Return True
    End Function

    Public Shared Function ReadRangeFormula(ByVal rng As Excel.Range, ByRef data(,) As Object) As Boolean
        If rng Is Nothing Then Return False
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            ' Formula gives the formula text, or the constant as text for a cell without a
            ' formula.
            data(1, 1) = rng.Cells(1, 1).Formula
        ElseIf rng.Cells.Count > 1 Then
            data = rng.Formula
        End If
        Return True
    End Function

    Public Shared Function WriteRangeFormula(ByVal tar As Excel.Range, ByRef data(,) As Object, ByVal rows As Long, ByVal cols As Long) As Boolean
        If tar Is Nothing Or data Is Nothing Then Return False
        If rows * cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then
                tar.cells(1, 1).Formula = data(1, 1)
            End If
        ElseIf rows * cols > 1 Then
            ' One assignment covers the whole block, so hidden rows and columns are overwritten
            ' too.
            tar.Cells(1, 1).Resize(rows, cols).Formula = data
        End If
        Return True
    End Function

End Class
