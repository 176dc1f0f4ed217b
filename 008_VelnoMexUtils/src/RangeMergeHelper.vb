' Merges Excel ranges into non-overlapping rectangular pieces. GetAroundRectRange finds the
' bounding rectangle of every area. FillRectRangeFlag marks cells in a 1-based Integer grid the
' size of that rectangle: cells covered by any area (union), or cells covered by every range
' (intersect). Block.Search reads the grid for a flag value and returns MRect corners as grid
' positions. These are turned back into sheet ranges through rectRange.Cells, whose (1,1) is the
' rectangle's top-left cell. NoRepeatRange joins the pieces with UnionRange, NoRepeatRanges
' returns them as a list, and ExtractFlagRange does the same mapping for a caller's own grid and
' value.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Utils.Matrix

Namespace VelnoMex.Utils
Partial Public Class RangeMergeHelper

    ''' <summary>
    ''' Takes the smallest top-left and largest bottom-right over all areas. For example, areas
    ''' A1:B2 and D5:D6 give rows 1 to 6 and columns 1 to 4, so A1:D6.
    ''' </summary>
    Public Shared Function GetAroundRectRange(ByVal rng As Range) As Range
        Try

            If rng Is Nothing Then
                Return Nothing
            End If

            ' A single area is already its own bounding rectangle, so the same Range object comes
            ' back unchanged.
            If rng.Areas.Count = 1 Then
                Return rng
            End If

            Dim r1, c1, r2, c2 As Integer
            ' MaxValue lets the first area set the minimums; the maximums start at 1 because sheet
            ' rows and columns start at 1.
            r1 = Integer.MaxValue : c1 = Integer.MaxValue : r2 = 1 : c2 = 1

            For Each ra In rng.Areas
                Dim x1, y1, x2, y2 As Integer
                x1 = ra.Row : y1 = ra.Column
                ' The last row is the first row plus the count minus one, so an area starting at
                ' row 5 with 2 rows ends at row 6.
                x2 = x1 + ra.Rows.Count - 1 : y2 = y1 + ra.Columns.Count - 1
                If x1 < r1 Then r1 = x1
                If y1 < c1 Then c1 = y1
                If r2 < x2 Then r2 = x2
                If c2 < y2 Then c2 = y2
            Next
            Dim sheet = rng.Worksheet
            Return sheet.Range(sheet.Cells(r1, c1), sheet.Cells(r2, c2))

        Catch ex As Exception
            ' Any COM or other error is logged, and execution falls through to return Nothing.
            Log.Err(ex.ToString & vbCrLf & ex.StackTrace.ToString)
        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' 获取包围所有RANGE的大RANGE
    ''' </summary>
    ''' <param name="lst"></param>
    ''' <returns></returns>
    Public Shared Function GetAroundRectRange(ByVal lst As List(Of Range)) As Range

        Try
            If lst Is Nothing Then
                Return Nothing
            ElseIf lst.Count <= 0 Then
                Return Nothing
            End If

            ' Only the first item is checked for Nothing, and its worksheet builds the result. A
            ' later Nothing item throws inside the loop, which is logged and gives Nothing.
            Dim t As Range = lst(0)
            If t Is Nothing Then Return Nothing

            Dim r1, c1, r2, c2 As Integer
            r1 = Integer.MaxValue : c1 = Integer.MaxValue : r2 = 1 : c2 = 1

            For Each rng In lst
                For Each ra In rng.Areas
                    Dim x1, y1, x2, y2 As Integer
                    x1 = ra.Row : y1 = ra.Column
                    x2 = x1 + ra.Rows.Count - 1 : y2 = y1 + ra.Columns.Count - 1
                    If x1 < r1 Then r1 = x1
                    If y1 < c1 Then c1 = y1
                    If r2 < x2 Then r2 = x2
                    If c2 < y2 Then c2 = y2
                Next
            Next
            Dim sheet = t.Worksheet
            Return sheet.Range(sheet.Cells(r1, c1), sheet.Cells(r2, c2))

        Catch ex As Exception
            Log.Err(ex.ToString & vbCrLf & ex.StackTrace.ToString)
        End Try

        Return Nothing
    End Function


    ''' <summary>
    ''' The array is declared 0..rows by 0..cols, so row 0 and column 0 go unused and indexes match
    ''' the 1-based Range.Cells.
    ''' </summary>
    Public Shared Function FillRectRangeFlag(ByVal tar As Range) As Integer(,)

        ' There is no Nothing check here; a Nothing tar leaves rectRange Nothing, and the next
        ' line throws outside any Try.
        Dim rectRange As Range = GetAroundRectRange(tar)
        Dim rows, cols As Integer
        rows = rectRange.Rows.Count
        cols = rectRange.Columns.Count

        Dim flag(,) As Integer = New Integer(rows, cols) {}

        For i = 1 To rows
            For j = 1 To cols
                flag(i, j) = 0
            Next
        Next

        Dim row0, col0 As Integer
        Dim r As RECT

        row0 = rectRange.Row : col0 = rectRange.Column
        For Each ra As Range In tar.Areas
            ' Converts sheet coordinates to grid coordinates. With the bounding rectangle at C3,
            ' area D5:E6 gives left 4-3+1=2, right 3, top 5-3+1=3 and bottom 4.
            r.left = ra.Column - col0 + 1
            r.right = r.left + ra.Columns.Count - 1
            r.top = ra.Row - row0 + 1
            r.bottom = r.top + ra.Rows.Count - 1

            For i = r.top To r.bottom
                For j = r.left To r.right
                    ' Every area lies inside the bounding rectangle, so this check keeps the
                    ' writes within the array.
                    If i >= 1 And i <= rows And j >= 1 And j <= cols Then
                        flag(i, j) = 1
                    End If
                Next
            Next

        Next

        Return flag
    End Function


    ''' <summary>
    ''' 去重复
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    Public Shared Function NoRepeatRange(ByVal rng As Range) As Range

        If rng Is Nothing Then Return Nothing

        Dim rectRange As Range = GetAroundRectRange(rng)
        ' Overlapping areas such as A1:B2 and B2:C3 flag B2 only once, so the rectangles read back
        ' from the grid do not cover any cell twice.
        Dim rectRangeFlag(,) As Integer = FillRectRangeFlag(rng)
        Dim sheet = rectRange.Worksheet
        Dim lst As New List(Of Range)
        Dim blk As New Block()

        Dim tr1, tr2 As Range
        Dim nr As Range
        Dim lst1 As List(Of MRect) = blk.Search(rectRangeFlag, 1)

        For Each r In lst1

            ' MRect corners are grid positions, so Cells on rectRange turns them into sheet cells
            ' relative to its top-left cell.
            tr1 = rectRange.Cells(r.top, r.left) : tr2 = rectRange.Cells(r.bottom, r.right)
            nr = sheet.Range(tr1, tr2)
            lst.Add(nr)

        Next
        ' The pieces are joined into one Range by UnionRange.
        Return UnionRange(lst)
    End Function


    ''' <summary>
    ''' 填充矩形的标记数组
    ''' </summary>
    ''' <param name="lst"></param>
    ''' <returns></returns>
    Public Shared Function FillRectRangeFlag(ByVal lst As List(Of Range), ByVal mergeStyle As MergeRangeStyle) As Integer(,)

        Dim rectRange As Range = GetAroundRectRange(lst)
        Dim row0, col0 As Integer
        row0 = rectRange.Row : col0 = rectRange.Column
        Dim rows, cols As Integer
        rows = rectRange.Rows.Count
        cols = rectRange.Columns.Count

        Dim flag(,) As Integer = New Integer(rows, cols) {}

        For i = 1 To rows
            For j = 1 To cols
                flag(i, j) = 0
            Next
        Next

        Dim r As RECT
        ' k is the 0-based index of the range whose areas are being marked.
        Dim k As Integer = 0

        For Each rng In lst
            For Each ra As Range In rng.Areas

                r.left = ra.Column - col0 + 1
                r.right = r.left + ra.Columns.Count - 1
                r.top = ra.Row - row0 + 1
                r.bottom = r.top + ra.Rows.Count - 1

                For i = r.top To r.bottom
                    For j = r.left To r.right
                        If i >= 1 And i <= rows And j >= 1 And j <= cols Then
                            If mergeStyle = MergeRangeStyle.Union Then
                                flag(i, j) = 1
                            ElseIf mergeStyle = MergeRangeStyle.Intersect Then
                                ' Intersect counts the ranges that hit each cell instead of setting
                                ' 1, once per range, so the pass after this loop can compare the
                                ' total against the number of ranges.
                                If flag(i, j) = k Then flag(i, j) += 1
                            End If
                        End If
                    Next
                Next

            Next
            ' k moves on only after all areas of a range are marked. So during range k a cell
            ' rises from k to k+1 at most once, and only if every earlier range also hit it. With
            ' three ranges, a cell in all three reaches 3. A cell missed by the second range stays
            ' at 1, and the third range sees k=2, so it leaves the cell alone.
            k += 1
        Next

        ' Only cells whose count equals the number of ranges remain; with 3 ranges a count of 3
        ' becomes 1 and anything less becomes 0. Union flags are already 0 or 1, so they skip this
        ' pass.
        If mergeStyle = MergeRangeStyle.Intersect Then
            Dim cnt = lst.Count
            For i = 1 To rows
                For j = 1 To cols
                    If flag(i, j) = cnt Then
                        flag(i, j) = 1
                    Else
                        flag(i, j) = 0
                    End If
                Next
            Next
        End If

        Return flag
    End Function

    ''' <summary>
    ''' 去重复
    ''' </summary>
    ''' <param name="lst"></param>
    ''' <returns></returns>
    Public Shared Function NoRepeatRange(ByVal lst As List(Of Range), ByVal mergeStyle As MergeRangeStyle) As Range

        ' Nothing or an empty list gives Nothing before any COM access.
        If lst Is Nothing Then
            Return Nothing

        ElseIf lst.Count <= 0 Then
            Return Nothing
        End If

        Dim rectRange As Range = GetAroundRectRange(lst)
        ' The grid is built with the same bounding rectangle as rectRange, so the grid indexes map
        ' straight onto its cells.
        Dim rectRangeFlag(,) As Integer = FillRectRangeFlag(lst, mergeStyle)
        Dim mlst As New List(Of Range)
        Dim sheet = rectRange.Worksheet
        Dim blk As New Block()

        Dim tr1, tr2 As Range
        Dim nr As Range
        Dim lst1 As List(Of MRect) = blk.Search(rectRangeFlag, 1)

        For Each r In lst1

            tr1 = rectRange.Cells(r.top, r.left) : tr2 = rectRange.Cells(r.bottom, r.right)
            nr = sheet.Range(tr1, tr2)
            mlst.Add(nr)

        Next

        Return UnionRange(mlst)

    End Function


    ''' <summary>
    ''' Same steps as NoRepeatRange, but the pieces are returned one Range per rectangle instead of
    ''' joined.
    ''' </summary>
    Public Shared Function NoRepeatRanges(ByVal lst As List(Of Range), ByVal mergeStyle As MergeRangeStyle) As List(Of Range)
        If lst Is Nothing Then

            Return Nothing
        ElseIf lst.Count <= 0 Then

            Return Nothing
        End If

        Dim rectRange As Range = GetAroundRectRange(lst)
        Dim rectRangeFlag(,) As Integer = FillRectRangeFlag(lst, mergeStyle)

        Dim mlst As New List(Of Range)
        Dim sheet = rectRange.Worksheet
        Dim blk As New Block()

        Dim tr1, tr2 As Range
        Dim nr As Range
        Dim lst1 As List(Of MRect) = blk.Search(rectRangeFlag, 1)

        For Each r In lst1

            tr1 = rectRange.Cells(r.top, r.left) : tr2 = rectRange.Cells(r.bottom, r.right)
            nr = sheet.Range(tr1, tr2)
            mlst.Add(nr)

        Next

        Return mlst
    End Function


    ''' <summary>
    ''' 标记数组提取矩形RANGE集
    ''' </summary>
    ''' <param name="rectRange">大RANGE</param>
    ''' <param name="rectRangeFlag">标记数组</param>
    ''' <param name="v">提取的标记值</param>
    ''' <returns></returns>
    Public Shared Function ExtractFlagRange(ByVal rectRange As Range, ByVal rectRangeFlag(,) As Integer, ByVal v As Integer) As List(Of Range)

        Dim lst As New List(Of Range)

        ' Missing inputs give an empty list instead of Nothing, so callers can loop over the
        ' result without a check.
        If rectRange Is Nothing Then
            Return lst
        ElseIf rectRangeFlag Is Nothing Then
            Return lst
        End If

        Dim sheet = rectRange.Worksheet
        Dim rows As Integer = rectRange.Rows.Count
        Dim cols As Integer = rectRange.Columns.Count
        Dim blk As New Block

        Dim tr1, tr2 As Range
        Dim nr As Range
        ' Any flag value v can be pulled out, not only 1, so a grid holding several labels can be
        ' split one label at a time.
        Dim lst1 As List(Of MRect) = blk.Search(rectRangeFlag, v)

        For Each r In lst1
            ' The flag array comes from the caller and need not match rectRange's size, so
            ' rectangles with a corner outside 1..rows or 1..cols are dropped; this also excludes
            ' row 0 and column 0.
            If r.top >= 1 And r.top <= rows And r.left >= 1 And r.left <= cols And r.bottom >= 1 And r.bottom <= rows And r.right >= 1 And r.right <= cols Then

                tr1 = rectRange.Cells(r.top, r.left) : tr2 = rectRange.Cells(r.bottom, r.right)
                nr = sheet.Range(tr1, tr2)
                lst.Add(nr)
            End If

        Next

        Return lst

    End Function
End Class
End Namespace
