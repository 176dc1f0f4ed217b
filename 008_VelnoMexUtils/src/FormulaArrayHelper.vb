' Tells whether Excel ranges hold array formulas, either in every cell, in some cells, or in array
' blocks the range only partly covers. IsAllArray and HasArray read Range.HasArray after a host
' and version gate. HasPartArray builds on HasArray: it first rules out ranges without arrays,
' then tests each area, piece and cell. Finally it compares every array block it finds with the
' area that holds it.
Imports Microsoft.Office.Interop

Namespace VelnoMex.Utils
Public Class FormulaArrayHelper
    ''' <summary>
    ''' 是否全部单元格都为数组公式
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsAllArray(ByVal rng As Excel.Range) As Boolean
        ' Outside WPS, hosts below version 16 always answer False; in WPS the cut-off is 12.
        If Constant.GLB.isWPS = False And Constant.GLB.ExcelVersion < 16 Then Return False
        If Constant.GLB.isWPS = True And Constant.GLB.ExcelVersion < 12 Then Return False
        Dim bln As Boolean = False
        Try
            Dim obj = rng.HasArray
            ' HasArray yields a non-Boolean value when only some cells carry array formulas, so
            ' that mixed case counts as not all arrays.
            If Not TypeOf obj Is Boolean Then
                bln = False
            Else
                bln = CBool(obj)
            End If
        Catch ex As Exception
            bln = False
        End Try
        Return bln
    End Function
    ''' <summary>
    ''' 是否含有部分数组公式
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function HasArray(ByVal rng As Excel.Range) As Boolean
        If Constant.GLB.isWPS = False And Constant.GLB.ExcelVersion < 16 Then Return False
        If Constant.GLB.isWPS = True And Constant.GLB.ExcelVersion < 12 Then Return False
        If rng Is Nothing Then Return False
        Dim bln As Boolean = False
        Try
            Dim obj = rng.HasArray
            ' Unlike IsAllArray, a mixed, non-Boolean result counts as having arrays.
            If Not TypeOf obj Is Boolean Then
                bln = True
            Else
                bln = CBool(obj)
            End If
        Catch ex As Exception
            bln = False
        End Try
        Return bln
    End Function
    ''' <summary>
    ''' 是否有不完整的数组区域 ：部分选中
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function HasPartArray(ByVal rng As Excel.Range) As Boolean
        CommHelper.PR(5816)
        If rng Is Nothing Then Return False
        Dim bln As Boolean = False
        Try
            If HasArray(rng) = False Then Return False
            ' A lone cell is partial when its array block spans more than one cell; for example,
            ' one cell of a 3-cell array gives 3 > 1, so True.
            If rng.Count = 1 Then
                If rng.CurrentArray.Cells.Count > 1 Then Return True
                Return False
            End If
            Dim dic As New Dictionary(Of String, Excel.Range)
            For Each subRng As Excel.Range In rng.Areas
                If HasArray(subRng) = False Then Continue For
                dic.Clear()
                For Each subRng2 As Excel.Range In RangeSplitHelper.SplitAndExtract(subRng, False, CellType.Formula)
                    If HasArray(subRng2) = False Then Continue For
                    For Each c As Excel.Range In subRng2.Cells
                        If HasArray(c) = False Then Continue For
                        Dim rng_arr = c.CurrentArray
                        ' Keying by address keeps each array block once, even when many of its
                        ' cells are visited.
                        If dic.ContainsKey(rng_arr.Address) = False Then
                            dic.Add(rng_arr.Address, rng_arr)
                        End If
                    Next
                Next
                For Each subRng_value In dic.Values
                    ' A block that reaches beyond this area means the range cuts through an array,
                    ' so the answer is True at once.
                    If RangeHelper.IsContainRange(subRng, subRng_value) = False Then
                        Return True
                    End If
                Next
            Next
        Catch ex As Exception
            ' Any error is logged and the function returns False.
            Log.Err("判断是否有数组的时候遇到错误" & ex.Message)
        End Try
        CommHelper.PR(5886)
        Return bln
    End Function
End Class
End Namespace
