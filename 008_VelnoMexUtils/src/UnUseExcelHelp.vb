Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Constant

Namespace VelnoMex.Utils
Public Class UnUseExcelHelper
    ''' <summary>
    ''' 读取数据
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRange(rng As Range, ByRef data(,) As Object) As Boolean
        If rng Is Nothing Then Return False
        ' Only the first area of a multi-area selection is read.
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Cells.Count = 1 Then
            ' Bounds 0..1 let the single value sit at (1,1), the same index a 1-based Value array
            ' would use.
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).Value
        ElseIf rng.Cells.Count > 1 Then
            ' With hidden cells, data covers the bounding box of the visible cells and hidden
            ' positions hold Nothing. Hidden rows or columns at the edges therefore make data
            ' smaller than rng.
            If RangeHelper.HasHiddenCells(rng) = True Then
                Dim rngVisible As Range = rng.SpecialCells(XlCellType.xlCellTypeVisible)
                ReadRange_Multi(rngVisible, data)
            Else
                data = rng.Value
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' 读取数据, 处理单元格合并
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRange_Multi(rng As Range, ByRef data(,) As Object) As Range
        If rng Is Nothing Then Return rng
        Dim xlApp As Application = rng.Application
        Dim xrow1 As Integer = rng.Row
        Dim xcol1 As Integer = rng.Column
        Dim xrow2 As Integer = rng.Row
        Dim xcol2 As Integer = rng.Column
        Dim ret As Range = rng
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).Value
        ElseIf rng.Cells.Count > 1 Then
            For k As Integer = 1 To rng.Areas.Count
                Dim xrng As Range = rng.Areas(k)
                If xrng.Row < xrow1 Then xrow1 = xrng.Row
                If xrng.Column < xcol1 Then xcol1 = xrng.Column
                If xrng.Row + xrng.Rows.Count - 1 > xrow2 Then xrow2 = xrng.Row + xrng.Rows.Count - 1
                If xrng.Column + xrng.Columns.Count - 1 > xcol2 Then xcol2 = xrng.Column + xrng.Columns.Count - 1
            Next
            Dim ws As Worksheet = rng.Worksheet
            ' https://support.microsoft.com/en-us/help/302086/how-to-manipulate-a-range-object-by-using-visual-basic-for-a
            ret = ws.Range(ws.Cells(xrow1, xcol1), ws.Cells(xrow2, xcol2))
            ' The whole bounding box of all areas is read at once. Cells inside the box but
            ' outside every area are then cleared. For example, areas B2:C3 and E2:E3 give box
            ' B2:E3 as a 2x4 array, and its column 3 (D) becomes Nothing.
            data = ret.Value
            ' handle merge cells
            Dim chk(,) As Boolean
            ' Value returns 1-based bounds, so index 0 of chk is never used.
            ReDim chk(UBound(data, 1), UBound(data, 2))
            For i As Integer = 1 To UBound(chk, 1)
                For j As Integer = 1 To UBound(chk, 2)
                    chk(i, j) = False
                Next
            Next
            Dim i1 As Integer = 1, i2 As Integer = 1, j1 As Integer = 1, j2 As Integer = 1
            For k As Integer = 1 To rng.Areas.Count
                i1 = rng.Areas(k).Row - xrow1 + 1
                i2 = i1 + rng.Areas(k).Rows.Count - 1
                j1 = rng.Areas(k).Column - xcol1 + 1
                j2 = j1 + rng.Areas(k).Columns.Count - 1
                For i As Integer = i1 To i2
                    For j As Integer = j1 To j2
                        chk(i, j) = True
                    Next
                Next
            Next
            For i As Integer = 1 To UBound(data, 1)
                For j As Integer = 1 To UBound(data, 2)
                    If chk(i, j) = False Then data(i, j) = Nothing
                Next
            Next
        End If
        Return ret
    End Function

    ''' <summary>
    ''' 写入数据
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="data"></param>
    ''' <param name="rows"></param>
    ''' <param name="cols"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteRange(tar As Range, ByRef data(,) As Object, ByVal rows As Long, ByVal cols As Long) As Boolean
        If tar Is Nothing Or data Is Nothing Then Return False
        ' A zero or negative size writes nothing but still returns True.
        If rows * cols = 1 Then
            ' A single cell needs data to reach index (1,1) in both dimensions.
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then tar.Cells(1, 1).Value = data(1, 1)
        ElseIf rows * cols > 1 Then
            ' The block always starts at tar's top-left cell and has exactly rows x cols cells,
            ' whatever size tar had.
            tar = tar.Cells(1, 1).Resize(rows, cols)
            ' Visible cells take the value from data at their position from the corner of the
            ' visible cells, the layout ReadRange gives such a block.
            If RangeHelper.HasHiddenCells(tar) Then
                Dim rngVisible As Range
                rngVisible = tar.SpecialCells(XlCellType.xlCellTypeVisible)
                WriteRange_Multi(rngVisible, data)
            Else
                tar.Value = data
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' 写入数据, 处理单元格合并
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteRange_Multi(rng As Range, ByRef data(,) As Object) As Range
        If rng Is Nothing Then Return rng
        Dim xlApp As Application = rng.Application
        Dim xrow1 As Integer = rng.Row
        Dim xcol1 As Integer = rng.Column
        Dim xrow2 As Integer = rng.Row
        Dim xcol2 As Integer = rng.Column
        Dim ret As Range = rng
        If rng.Cells.Count = 1 Then
            rng.Cells(1, 1).Value = data(1, 1)
        ElseIf rng.Cells.Count > 1 Then
            For k As Integer = 1 To rng.Areas.Count
                Dim xrng As Range = rng.Areas(k)
                If xrng.Row < xrow1 Then xrow1 = xrng.Row
                If xrng.Column < xcol1 Then xcol1 = xrng.Column
                If xrng.Row + xrng.Rows.Count - 1 > xrow2 Then xrow2 = xrng.Row + xrng.Rows.Count - 1
                If xrng.Column + xrng.Columns.Count - 1 > xcol2 Then xcol2 = xrng.Column + xrng.Columns.Count - 1
            Next
            Dim ws As Worksheet = rng.Worksheet
            ret = ws.Range(ws.Cells(xrow1, xcol1), ws.Cells(xrow2, xcol2))
            Dim chk(,) As Boolean
            ' chk is sized from data, so data must cover the whole bounding box of rng's areas,
            ' with rows and columns counted from its top-left corner.
            ReDim chk(UBound(data, 1), UBound(data, 2))
            For i As Integer = 1 To UBound(chk, 1)
                For j As Integer = 1 To UBound(chk, 2)
                    chk(i, j) = False
                Next
            Next
            Dim i1 As Integer = 1, i2 As Integer = 1, j1 As Integer = 1, j2 As Integer = 1
            For k As Integer = 1 To rng.Areas.Count
                i1 = rng.Areas(k).Row - xrow1 + 1
                i2 = i1 + rng.Areas(k).Rows.Count - 1
                j1 = rng.Areas(k).Column - xcol1 + 1
                j2 = j1 + rng.Areas(k).Columns.Count - 1
                For i As Integer = i1 To i2
                    For j As Integer = j1 To j2
                        chk(i, j) = True
                    Next
                Next
            Next
            For i As Integer = 1 To UBound(data, 1)
                For j As Integer = 1 To UBound(data, 2)
                    ' Only cells inside an area are written. Values at hidden positions are
                    ' dropped, not moved up to fill the gap.
                    If chk(i, j) = True Then ret.Cells(i, j).Value = data(i, j)
                Next
            Next
        End If
        Return ret
    End Function

    ''' <summary>
    ''' 读取数据
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRange2(rng As Range, ByRef data(,) As Object) As Boolean
        If rng Is Nothing Then Return False
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).Value2
        ElseIf rng.Cells.Count > 1 Then
            ' Value2 returns dates and currency as plain numbers, not as Date or Decimal.
            data = rng.Value2
        End If
        Return True
    End Function

    ''' <summary>
    ''' 读取数据
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRangeFormula(rng As Range, ByRef data(,) As Object) As Boolean
        If rng Is Nothing Then Return False
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).Formula
        ElseIf rng.Cells.Count > 1 Then
            data = rng.Formula
        End If
        Return True
    End Function

    ''' <summary>
    ''' 写入数据
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="data"></param>
    ''' <param name="rows"></param>
    ''' <param name="cols"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteRangeFormula(tar As Range, ByRef data(,) As Object, ByVal rows As Long, ByVal cols As Long) As Boolean
        If tar Is Nothing Or data Is Nothing Then Return False
        If rows * cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then tar.Cells(1, 1).Formula = data(1, 1)
        ElseIf rows * cols > 1 Then
            ' Hidden cells are not skipped here. Formulas go to every cell of the block.
            tar.Cells(1, 1).Resize(rows, cols).Formula = data
        End If
        Return True
    End Function
End Class


''' <summary>
''' Holds one block of cell values or formulas together with its size, so a later write can resize
''' the target to match.
''' </summary>
Public Class UnUseExcelDatar
    Public data(,) As Object
    Public rows As Long
    Public cols As Long

    Public Sub New()
        data = Nothing
        rows = 0
        cols = 0
    End Sub


    ''' <summary>
    ''' Actually only usefule on single sheet.
    ''' When multi sheets, use the single sheet version with loop
    ''' </summary>
    ''' <param name="all"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadRange(all As Range) As Boolean
        On Error Resume Next
        If all Is Nothing Then Return False
        If all.Areas.Count > 1 Then all = all.Areas(1)
        rows = all.Rows.Count
        cols = all.Columns.Count
        If all.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = all.Cells(1, 1).Value
        ElseIf all.Cells.Count > 1 Then
            data = all.Value
        End If
        Return True
    End Function

    ''' <summary>
    ''' Read value from multiple sheets to one datar.
    ''' </summary>
    ''' <param name="all"></param>
    ''' <param name="lstws"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadRange(all As Range, lstws As List(Of Worksheet)) As Boolean
        ' Errors are skipped and execution goes on, so a True result does not prove every sheet
        ' was read.
        On Error Resume Next
        If all Is Nothing Then Return False
        If all.Areas.Count > 1 Then all = all.Areas(1)
        Dim i As Integer
        rows = all.Rows.Count
        cols = all.Columns.Count
        data = Nothing
        Dim ddata(,) As Object = Nothing
        For i = 0 To lstws.Count - 1
            ' The address carries no sheet name, so the same cells are taken from each listed
            ' sheet in turn.
            all = lstws(i).Range(all.Address)
            Dim tdata(,) As Object = Nothing
            If all.Cells.Count = 1 Then
                ReDim tdata(1, 1)
                tdata(1, 1) = all.Cells(1, 1).Value
            ElseIf all.Cells.Count > 1 Then
                tdata = all.Value
            End If
            If data IsNot Nothing Then
                ddata = DirectCast(data.Clone(), Object(,))
            End If
            ' Only the first dimension grows, so copying the old storage flat back to its start
            ' keeps every earlier row in place.
            data = DirectCast(Array.CreateInstance(GetType(Object), New Integer() {CInt(i * rows + rows), CInt(cols)}, New Integer() {1, 1}), Object(,))
            If ddata IsNot Nothing Then
                Array.Copy(ddata, data, ddata.Length)
            End If
            ' seg is the length of one stored row of tdata: cols for an array returned by Value,
            ' cols+1 for the array built by ReDim above.
            Dim seg As Integer = If(tdata.Length = rows * cols, cols, cols + 1)
            For r As Long = 1 To rows
                ' Source and target are read as flat row-major storage. data is 1-based, so one
                ' stored row holds cols items. For example, rows=2, cols=3, i=1, r=1 gives start
                ' (1*2+1-1)*3+1 = 7, which is row 3, column 1. Each sheet's block sits under the
                ' previous one.
                Array.Copy(tdata, If(seg = cols, (r - 1) * seg + 1, r * seg + 1), data, (i * rows + r - 1) * cols + 1, cols)
            Next
        Next
        ' rows becomes the stacked total, so WriteRange writes all sheets' blocks one below
        ' another.
        rows = lstws.Count * rows
        Return True
    End Function

    ''' <summary>
    ''' Actually only usefule on single sheet.
    ''' When multi sheets, use the single sheet version with loop
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteRange(tar As Range) As Boolean
        On Error Resume Next
        If tar Is Nothing Or data Is Nothing Then Return False
        If rows * cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then tar.Cells(1, 1).Value = data(1, 1)
        ElseIf rows * cols > 1 Then
            tar.Cells(1, 1).Resize(rows, cols).Value = data
        End If
        Return True
    End Function

    ''' <summary>
    ''' Actually only usefule on single sheet.
    ''' When multi sheets, use the single sheet version with loop
    ''' </summary>
    ''' <param name="all"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadRangeFormula(all As Range) As Boolean
        On Error Resume Next
        If all Is Nothing Then Return False
        If all.Areas.Count > 1 Then all = all.Areas(1)
        rows = all.Rows.Count
        cols = all.Columns.Count
        If all.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = all.Cells(1, 1).Formula
        ElseIf all.Cells.Count > 1 Then
            data = all.Formula
        End If
        Return True
    End Function

    ''' <summary>
    ''' Actually only usefule on single sheet.
    ''' When multi sheets, use the single sheet version with loop
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteRangeFormula(tar As Range) As Boolean
        On Error Resume Next
        If tar Is Nothing Or data Is Nothing Then Return False
        If rows * cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then tar.Cells(1, 1).Formula = data(1, 1)
        ElseIf rows * cols > 1 Then
            tar.Cells(1, 1).Resize(rows, cols).Formula = data
        End If
        Return True
    End Function

    ''' <summary>
    ''' Check whether the string is a Excel formula.
    ''' </summary>
    ''' <param name="formula">
    ''' A string may or may not be a Excel formula.
    ''' </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function isFormula(formula As String) As Boolean
        ' Not a string
        If formula Is Nothing Then Return False

        ' Only the first character is compared with TOKEN_FORMULA_EQAUL, and leading spaces are
        ' not skipped. An empty string is not a formula.
        If formula.Length > 0 AndAlso formula.Substring(0, 1) = TOKEN_FORMULA_EQAUL Then
            Return True
        End If
        Return False
    End Function

End Class
End Namespace
