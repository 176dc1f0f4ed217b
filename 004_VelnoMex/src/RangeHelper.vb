' Helpers that inspect Excel ranges: they detect selections spanning whole rows or columns, detect
' merged cells and detect hidden cells. For whole-row or whole-column selections,
' GetValidRange_ResizeIfEntireRowCol calls GetMaxAreaByUsedMaxRowCol to shrink the selection to
' the used range, then asks the user to confirm. Each function decides by comparing the range's
' row and column counts, or cell counts, with the sheet's totals or the visible cells. Every
' function uses On Error Resume Next, so a failing Excel call does not raise.
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Public Class RangeHelper
    Inherits VelnoMex.Component.RangeHelper
    ''' <summary>
    ''' Keeps the range's top-left cell and replaces its last row or last column with the used
    ''' range's last one when that dimension covers the whole sheet. For example, column B:B on a
    ''' sheet whose used range is A1:D20 gives r2 = 20 and col2 = 2, so the result is B1:B20.
    ''' </summary>
    Private Shared Function GetMaxAreaByUsedMaxRowCol(ByVal all As Range) As Range
        On Error Resume Next
        Dim shtCurr As Worksheet = all.Worksheet
        Dim nRowCurr As Long = all.Rows.Count
        Dim nColCurr As Long = all.Columns.Count
        Dim nRowMaxOfCurSht As Long = shtCurr.Rows.Count
        Dim nColMaxOfCurSht As Long = shtCurr.Columns.Count

        Dim rngRes As Range = all
        Dim rRes1 As Long = all.Row '第一行
        Dim rRes2 As Long = all.Row + all.Rows.Count - 1 '最后一行
        Dim cCol1 As Long = all.Column '第一列
        Dim cCol2 As Long = all.Column + all.Columns.Count - 1 '最后一列
        Dim rngUsed As Range = shtCurr.UsedRange
        Dim rLast1 As Long = rngUsed.Row
        Dim rLast2 As Long = rngUsed.Row + rngUsed.Rows.Count - 1
        Dim cLast1 As Long = rngUsed.Column
        Dim cLast2 As Long = rngUsed.Column + rngUsed.Columns.Count - 1

        Dim r2 As Long = rRes2
        Dim col2 As Long = cCol2

        ' "Not <" means the range spans every row of the sheet; dimensions that are not full keep
        ' their original end.
        If Not nRowCurr < nRowMaxOfCurSht Then r2 = rLast2
        If Not nColCurr < nColMaxOfCurSht Then col2 = cLast2

        rngRes = shtCurr.Range(shtCurr.Cells(rRes1, cCol1), shtCurr.Cells(r2, col2))

        Return rngRes
    End Function
    ''' <summary>
    ''' 检查和返回有效的区域，如果是左上角单元格非Used的整行列，将调整为有效区域
    ''' Used[R(first-last),C(first-last)]
    ''' </summary>
    ''' <param name="all">原始区域</param>
    ''' <remarks>有效了返回区域；没有调整或用户取消调整都会返回空</remarks>
    Public Shared Function GetValidRange_ResizeIfEntireRowCol(ByVal all As Range) As Range
        On Error Resume Next
        If all Is Nothing Then Return Nothing

        Dim sht As Worksheet = all.Worksheet
        Dim nRowCurr As Long = all.Rows.Count
        Dim nColCurr As Long = all.Columns.Count
        Dim nRowMaxOfCurSht As Long = sht.Rows.Count
        Dim nColMaxOfCurSht As Long = sht.Columns.Count

        ' A range counts as whole-row or whole-column when either of its counts reaches the
        ' sheet's maximum.
        If nRowCurr >= nRowMaxOfCurSht Or nColCurr >= nColMaxOfCurSht Then
            'R1:C1，必须缩小
            Dim rngMaxArea = GetMaxAreaByUsedMaxRowCol(all)
            Dim newAdr As String = rngMaxArea.Address(False, False)
            ' The proposed area is selected before the prompt, so the user sees what the
            ' confirmation refers to.
            rngMaxArea.Select()
            If CommHelper.MSGTT("不能选择整行或整列。" & vbCrLf & _
                     "将自动转为有效选区: " & newAdr & "，是否继续？", MsgBoxStyle.OkCancel, "calvevo") = MsgBoxResult.Ok Then
                all = rngMaxArea
            Else
                ' On cancel, the original selection is restored, so the sheet looks unchanged to
                ' the user.
                all.Select()
                Return Nothing
            End If
        Else
            '不必调整
        End If

        Return all
    End Function
    ''' <summary>
    ''' Runs the same whole-row or whole-column test as GetValidRange_ResizeIfEntireRowCol, but
    ''' never resizes the range or prompts the user.
    ''' </summary>
    Public Shared Function isEntireRowCol(ByVal all As Range) As Boolean
        On Error Resume Next
        If all Is Nothing Then Return False

        Dim sht As Worksheet = all.Worksheet
        Dim nRowCurr As Long = all.Rows.Count
        Dim nColCurr As Long = all.Columns.Count
        Dim nRowMaxOfCurSht As Long = sht.Rows.Count
        Dim nColMaxOfCurSht As Long = sht.Columns.Count

        If nRowCurr >= nRowMaxOfCurSht Or nColCurr >= nColMaxOfCurSht Then
            'R1:C1，必须缩小
            Return True
        Else
            '不必调整
            Return False
        End If
    End Function
    Public Shared Function IsFirstMergeCell(ByVal r As Range) As Boolean
        On Error Resume Next
        If Not IsNothing(r.MergeArea) Then
            ' A cell is the first merge cell when its address equals the top-left cell of its
            ' merge area.
            If r.MergeArea.Cells(1, 1).Address = r.Address Then
                Return True
            End If
        End If
        Return False
    End Function
    Public Shared Function HasMergeCells(ByVal area As Range) As Boolean
        On Error Resume Next
        If area.MergeCells Or IsNothing(area.MergeCells) Then
            '通过“整列”引用的得到的是Nothing
            '通过“合并区域”的其他单元格得到的是True
            Return True
        Else
            Return False
        End If
    End Function
    Public Shared Function HasHiddenCells(ByVal xlApp As Application, ByVal all As Range) As Boolean
        On Error Resume Next
        Dim nCount As Integer = all.Cells.Count
        ' A single-cell range is treated as hidden when it does not intersect the visible cells.
        If nCount = 1 Then
            Return xlApp.Intersect(all, all.SpecialCells(XlCellType.xlCellTypeVisible)) Is Nothing
        End If
        Dim nCount2 As Integer = all.SpecialCells(XlCellType.xlCellTypeVisible).Cells.Count

        ' A range A1:A5 with row 3 hidden gives 5 cells against 4 visible cells, so the function
        ' returns True.
        If nCount > 0 And nCount2 > 0 Then
            If nCount = nCount2 Then
                Return False
            Else
                Return True
            End If
        Else
            '通过特殊地址方法不能获得指定行列数的情况！
            Dim addrAll$ = all.Address(False, False)
            Dim addrVisi$ = all.SpecialCells(XlCellType.xlCellTypeVisible).Address(False, False)
            If addrAll = addrVisi Then
                Return False
            Else
                Return True
            End If
        End If
    End Function
End Class
End Namespace
