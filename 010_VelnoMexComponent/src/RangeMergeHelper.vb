' Converts Excel selections, either one multi-area range or a list of ranges, into sets of
' rectangles with no repeated cells. GetAroundRectRange finds the bounding rectangle first.
' FillRectRangeFlag then builds a 1-based integer grid the size of that rectangle and marks the
' covered cells; for lists it marks them by union or by intersection. Block.Search scans the grid
' for rectangles of a given flag value, and each rectangle's grid coordinates are mapped back to
' cells through the bounding range's Cells. The grid and the bounding range must be built from the
' same input so their coordinates line up.
Imports VelnoMex.Utils
Imports VelnoMex.Component.Matrix
Imports Microsoft.Office.Interop
Partial Public Class RangeMergeHelper

    ''' <summary>
    ''' Returns the smallest rectangle that encloses every area of rng; for example, areas B2:C3 and
    ''' E5:E6 give rows 2..6 and columns 2..5, which is B2:E6. A single-area range is returned
    ''' unchanged, and Nothing is returned for a null input or after a logged exception.
    ''' </summary>
    Public Shared Function GetAroundRectRange(rng As Excel.Range) As Excel.Range
        Try
            If rng Is Nothing Then
                Return Nothing
            End If
            If rng.Areas.Count = 1 Then
                Return rng
            End If

            'Extract the first cell of Area(1), then export the minimum row and minimum column
            Dim minRow As Integer = Integer.MaxValue
            Dim minColumn As Integer = Integer.MaxValue

            'Extract the last cell of Area(1), then export the maximum row and maximum column
            Dim maxRow As Integer = 1
            ' Minimums start at Integer.MaxValue and maximums at 1, the lowest worksheet row and
            ' column, so the first area sets all four bounds.
            Dim maxColumn As Integer = 1

            'The rest is subordinate by analogy
            For Each area In rng.Areas
                Dim r = area.Row
                Dim c = area.Column
                ' rr and cr are the last row and column of the area; an area starting at row 5
                ' with 2 rows ends at row 5 + 2 - 1 = 6.
                Dim rr = r + area.Rows.Count - 1
                Dim cr = c + area.Columns.Count - 1

                If r < minRow Then
                    minRow = r
                End If
                If c < minColumn Then
                    minColumn = c
                End If
                If maxRow < rr Then
                    maxRow = rr
                End If
                If maxColumn < cr Then
                    maxColumn = cr
                End If
            Next
            Dim ws = rng.Worksheet
            ' Worksheet.Cells takes absolute sheet coordinates, so the bounds found above map
            ' straight to cells.
            Return ws.Range(ws.Cells(minRow, minColumn), ws.Cells(maxRow, maxColumn))
        Catch ex As Exception
            Utils.Log.Err("GetRectRange:" & ex.ToString & vbCrLf & ex.StackTrace.ToString)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Same bounding rectangle, taken over every area of every range in lst. The result is built on
    ''' the worksheet of lst(0), so the coordinates of the other ranges are applied to that sheet.
    ''' Returns Nothing for a null or empty list, a null first item, or after a logged exception.
    ''' </summary>
    Public Shared Function GetAroundRectRange(lst As List(Of Excel.Range)) As Excel.Range
        Try
            If lst Is Nothing Then
                Return Nothing
            End If
            If Not lst.Count > 0 Then
                Return Nothing
            End If
            Dim rng = lst(0)
            If rng Is Nothing Then
                Return Nothing
            End If
            ''Extract the first cell of Area(1), then export the minimum row and minimum column
            Dim minRow As Integer = Integer.MaxValue
            Dim minColumn As Integer = Integer.MaxValue
            ''Extract the last cell of Area(1), then export the maximum row and maximum column
            Dim maxRow As Integer = 1
            Dim maxColumn As Integer = 1
            For Each item In lst
                ''The rest is subordinate by analogy
                For Each area In item.Areas
                    Dim r = area.Row
                    Dim c = area.Column
                    Dim rr = r + area.Rows.Count - 1
                    Dim cr = c + area.Columns.Count - 1

                    If r < minRow Then
                        minRow = r
                    End If
                    If c < minColumn Then
                        minColumn = c
                    End If
                    If maxRow < rr Then
                        maxRow = rr
                    End If
                    If maxColumn < cr Then
                        maxColumn = cr
                    End If
                Next
            Next

            Dim ws = rng.Worksheet
            Return ws.Range(ws.Cells(minRow, minColumn), ws.Cells(maxRow, maxColumn))
        Catch ex As Exception
            Utils.Log.Err("GetRectRange:" & ex.ToString & vbCrLf & ex.StackTrace.ToString)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a grid over the bounding rectangle of tar, with 1 where some area of tar covers a
    ''' cell and 0 elsewhere. tar must not be Nothing, because the bounding range is used directly.
    ''' </summary>
    Public Shared Function FillRectRangeFlag(tar As Excel.Range) As Integer(,)
        Dim seach_range = GetAroundRectRange(tar)   '搜索边界
        Dim maxRows_seach = seach_range.Rows.Count
        Dim maxColumns_seach = seach_range.Columns.Count

        ' VB array bounds are upper indices, so the grid is (rows+1) x (columns+1); index 0 in
        ' each dimension is unused and cell (1,1) is the top-left of the bounding rectangle.
        Dim mat_rangeFlag = New Integer(maxRows_seach, maxColumns_seach) {}

        For i = 1 To maxRows_seach
            For j = 1 To maxColumns_seach
                mat_rangeFlag(i, j) = 0
            Next
        Next
        Dim rowStart = seach_range.Row
        Dim colStart = seach_range.Column
        Dim rect As New RECT
        For Each rng1 As Excel.Range In tar.Areas
            ' Converts sheet coordinates to grid coordinates; with the bounding box starting at
            ' row 3, column 2, an area at row 5, column 4 of 2x3 cells gives top 3, bottom 4, left
            ' 3, right 5.
            rect.left = rng1.Column - colStart + 1
            rect.right = rect.left + rng1.Columns.Count - 1
            rect.top = rng1.Row - rowStart + 1
            rect.bottom = rect.top + rng1.Rows.Count - 1

            For i1 As Integer = rect.top To rect.bottom
                For j1 As Integer = rect.left To rect.right
                    ' Keeps writes inside the 1-based grid.
                    If i1 >= 1 And i1 <= maxRows_seach And j1 >= 1 And j1 <= maxColumns_seach Then
                        mat_rangeFlag(i1, j1) = 1
                    End If
                Next
            Next
        Next
        Return mat_rangeFlag
    End Function

    ''' <summary>
    ''' Rebuilds rng from the rectangles Block.Search finds in its flag grid, so cells covered by
    ''' several overlapping areas appear only once in the result. Returns Nothing for a null input.
    ''' </summary>
    Public Shared Function NoRepeatRange(rng As Excel.Range) As Excel.Range
        If rng Is Nothing Then
            Return Nothing
        End If

        'Envelope range of the selected range
        Dim validArea As Excel.Range = GetAroundRectRange(rng)
        'Grid search
        Dim mat_rangeFlag = FillRectRangeFlag(rng)
        Dim ws As Excel.Worksheet = validArea.Worksheet
        '''''''''GetValues
        Dim rectsrng As List(Of Excel.Range) = New List(Of Excel.Range)
        Dim blck = New Block()
        Dim blcklst = blck.Search(mat_rangeFlag, 1)
        For Each item In blcklst
            ' Range.Cells is relative to validArea's top-left cell, which matches the grid's
            ' 1-based coordinates.
            Dim rng_one_1 As Excel.Range = validArea.Cells(item.top, item.left)
            Dim rng_one_2 As Excel.Range = validArea.Cells(item.bottom, item.right)
            Dim rr = ws.Range(rng_one_1, rng_one_2)
            rectsrng.Add(rr)
        Next

        ' The rectangles are joined into one range by UnionRange.
        Return UnionRange(rectsrng)
    End Function

    ''' <summary>
    ''' Builds the flag grid for a list of ranges. Union marks every covered cell with 1. Intersect
    ''' counts the ranges covering each cell and then keeps only the cells covered by all of them.
    ''' Any other mergeStyle leaves the grid all zeros.
    ''' </summary>
    Public Shared Function FillRectRangeFlag(lst As List(Of Excel.Range), mergeStyle As MergeRangeStyle) As Integer(,)
        'Envelope range of the selected range
        Dim validArea As Excel.Range = GetAroundRectRange(lst)
        Dim rowStart = validArea.Row
        Dim colStart = validArea.Column
        Dim maxRowNum = validArea.Rows.Count
        Dim maxColumnNum = validArea.Columns.Count

        Dim mat_rangeFlag = New Integer(maxRowNum, maxColumnNum) {}

        For i = 1 To maxRowNum
            For j = 1 To maxColumnNum
                mat_rangeFlag(i, j) = 0
            Next
        Next
        Dim rect As New RECT
        ' k is the zero-based index of the range being applied; in Intersect mode a cell's value
        ' equals k only if every earlier range covered it.
        Dim k As Integer = 0
        For Each rng In lst
            For Each rng1 As Excel.Range In rng.Areas
                rect.left = rng1.Column - colStart + 1
                rect.right = rect.left + rng1.Columns.Count - 1
                rect.top = rng1.Row - rowStart + 1
                rect.bottom = rect.top + rng1.Rows.Count - 1

                For i1 As Integer = rect.top To rect.bottom
                    For j1 As Integer = rect.left To rect.right
                        If i1 >= 1 And i1 <= maxRowNum And j1 >= 1 And j1 <= maxColumnNum Then
                            If (mergeStyle = MergeRangeStyle.Union) Then
                                mat_rangeFlag(i1, j1) = 1
                            ElseIf mergeStyle = MergeRangeStyle.Intersect Then
                                ' Counted once per range, only where every earlier range hit.
                                If mat_rangeFlag(i1, j1) = k Then mat_rangeFlag(i1, j1) += 1
                            End If
                        End If
                    Next
                Next
            Next
            ' For example, with three ranges where a cell is covered by the first and third but
            ' not the second, its value goes to 1, stays 1 when k is 1, and is not raised when k
            ' is 2, so it ends at 1 and not 3.
            k += 1
        Next
        ''Set the required value in the intersection state
        If (mergeStyle = MergeRangeStyle.Intersect) Then
            ' num is the count a cell reaches only when every range in lst covers it; the loop
            ' turns the counts into the same 0/1 flags that Union produces.
            Dim num = lst.Count
            For i1 As Integer = 1 To maxRowNum
                For j1 As Integer = 1 To maxColumnNum
                    ' A cell is kept only when its count equals the number of ranges in lst; the
                    ' count rises once per covering range, so overlapping areas inside one range
                    ' add to it only once.
                    If mat_rangeFlag(i1, j1) = num Then
                        mat_rangeFlag(i1, j1) = 1
                    Else
                        mat_rangeFlag(i1, j1) = 0
                    End If
                Next
            Next
        End If

        Return mat_rangeFlag
    End Function

    ''' <summary>
    ''' List form of NoRepeatRange: the union or intersection of the ranges in lst, rebuilt from
    ''' non-overlapping rectangles and joined by UnionRange. Returns Nothing for a null or empty
    ''' list.
    ''' </summary>
    Public Shared Function NoRepeatRange(lst As List(Of Excel.Range), mergeStyle As MergeRangeStyle) As Excel.Range
        If lst Is Nothing Then
            Return Nothing
        End If
        If Not lst.Count > 0 Then
            Return Nothing
        End If
        'Envelope range of the selected range
        Dim validArea As Excel.Range = GetAroundRectRange(lst)
        'Grid search
        Dim mat_rangeFlag = FillRectRangeFlag(lst, mergeStyle)
        '''''''''GetValues
        Dim rectsrng As List(Of Excel.Range) = New List(Of Excel.Range)
        Dim ws As Excel.Worksheet = validArea.Worksheet
        Dim blck = New Block()
        Dim blcklst = blck.Search(mat_rangeFlag, 1)
        For Each item In blcklst
            Dim rng_one_1 As Excel.Range = validArea.Cells(item.top, item.left)
            Dim rng_one_2 As Excel.Range = validArea.Cells(item.bottom, item.right)
            Dim rr = ws.Range(rng_one_1, rng_one_2)
            rectsrng.Add(rr)
        Next

        Return UnionRange(rectsrng)
    End Function
    ''' <summary>
    ''' Same as NoRepeatRange for a list, but returns the rectangles separately instead of joining
    ''' them; the list is empty when no cell is flagged.
    ''' </summary>
    Public Shared Function NoRepeatRanges(lst As List(Of Excel.Range), mergeStyle As MergeRangeStyle) As List(Of Excel.Range)
        If lst Is Nothing Then
            Return Nothing
        End If
        If Not lst.Count > 0 Then
            Return Nothing
        End If
        'Envelope range of the selected range
        Dim validArea As Excel.Range = GetAroundRectRange(lst)
        'Grid search
        Dim mat_rangeFlag = FillRectRangeFlag(lst, mergeStyle)
        '''''''''GetValues
        Dim rectsrng As List(Of Excel.Range) = New List(Of Excel.Range)
        Dim ws As Excel.Worksheet = validArea.Worksheet
        Dim blck = New Block()
        Dim blcklst = blck.Search(mat_rangeFlag, 1)
        For Each item In blcklst
            Dim rng_one_1 As Excel.Range = validArea.Cells(item.top, item.left)
            Dim rng_one_2 As Excel.Range = validArea.Cells(item.bottom, item.right)
            Dim rr = ws.Range(rng_one_1, rng_one_2)
            rectsrng.Add(rr)
        Next
        Return rectsrng
    End Function

    ''' <summary>
    ''' Maps the rectangles of value v that Block.Search finds in a caller-supplied grid onto cells
    ''' of rectRange. The grid is read with the same 1-based, top-left-relative coordinates as
    ''' above. Returns an empty list, not Nothing, when either argument is Nothing.
    ''' </summary>
    Public Shared Function ExtractFlagRange(rectRange As Excel.Range, rectRangeFlag As Integer(,), v As Integer) As List(Of Excel.Range)
        Dim c As List(Of Excel.Range) = New List(Of Excel.Range)
        If rectRange Is Nothing Then
            Return c
        End If
        If rectRangeFlag Is Nothing Then
            Return c
        End If
        Dim ws As Excel.Worksheet = rectRange.Worksheet
        Dim maxRows = rectRange.Rows.Count
        Dim maxCols = rectRange.Columns.Count

        Dim blck = New Block()
        Dim lstres = blck.Search(rectRangeFlag, v)
        For Each item In lstres
            ' Skips any rectangle that has a corner outside rectRange's rows and columns, so a
            ' grid larger than the range does not yield cells beyond it.
            If item.top >= 1 And item.top <= maxRows _
                    And item.left >= 1 And item.left <= maxCols _
                    And item.bottom >= 1 And item.bottom <= maxRows _
                And item.right >= 1 And item.right <= maxCols Then

                Dim rng_one_1 As Excel.Range = rectRange.Cells(item.top, item.left)
                Dim rng_one_2 As Excel.Range = rectRange.Cells(item.bottom, item.right)
                Dim rr = ws.Range(rng_one_1, rng_one_2)
                c.Add(rr)
            End If
        Next
        Return c
    End Function
End Class
