' Performs set operations on Excel ranges: union or intersection of two groups of ranges, and the
' cells of a rectangle not covered by another range. The group methods first reduce each group,
' either by pooling members or by passing each group to IntersectRange, then combine the results
' through NoRepeatRange (one range) or NoRepeatRanges (a list). The inverse methods mark covered
' cells on a 1-based 0/1 grid sized to the rectangle and hand it to Block.Search. Group methods
' return Nothing on a null or empty group or an unhandled style; inverse methods return an empty
' list on null input.
Imports DocumentFormat.OpenXml.Office2010.Excel
Imports DocumentFormat.OpenXml.Spreadsheet
Imports VelnoMex.Constant
Imports VelnoMex.Utils.MathsHelper
Imports VelnoMex.Utils.Matrix
Imports VelnoMex.Utils.RangeHelper.RangeHelper
Imports Microsoft.Office.Interop.Excel
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Windows
Imports Excel = Microsoft.Office.Interop.Excel


Namespace VelnoMex.Utils

    Partial Public Class RangeMergeHelper

        ''' <summary>
        ''' 外部接口，合并区域组(合计)
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function UnionGroupRange(ByVal group1 As List(Of Excel.Range),
                                               ByVal group2 As List(Of Excel.Range),
                                               ByVal eachGroupMergeStyle As MergeRangeStyle) As Excel.Range
            If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
            If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
            ' In Union style all members of both groups are pooled and merged in a single pass, so
            ' a range may overlap ranges from either group; no per-group merge happens first.
            If eachGroupMergeStyle = MergeRangeStyle.Union Then
                Dim allRngs As New List(Of Excel.Range)
                allRngs.AddRange(group1)
                allRngs.AddRange(group2)
                Return NoRepeatRange(allRngs, MergeRangeStyle.Union)
            ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
                ' In Intersect style each group goes through IntersectRange on its own, and only
                ' the two results are unioned.
                Dim g1 = IntersectRange(group1)
                Dim g2 = IntersectRange(group2)
                Dim list As New List(Of Excel.Range) From {g1, g2}
                Return NoRepeatRange(list, MergeRangeStyle.Union)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' 外部接口，合并区域组(合计)
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function UnionGroupRangeAsList(ByVal group1 As List(Of Excel.Range),
                                                     ByVal group2 As List(Of Excel.Range),
                                                     ByVal eachGroupMergeStyle As MergeRangeStyle) As List(Of Excel.Range)
            If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
            If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
            If eachGroupMergeStyle = MergeRangeStyle.Union Then
                Dim allRngs As New List(Of Excel.Range)
                allRngs.AddRange(group1)
                allRngs.AddRange(group2)
                ' Same steps as UnionGroupRange; only the final call differs, giving a list of
                ' ranges instead of one combined range.
                Return NoRepeatRanges(allRngs, MergeRangeStyle.Union)
            ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
                Dim g1 = IntersectRange(group1)
                Dim g2 = IntersectRange(group2)
                Dim list As New List(Of Excel.Range) From {g1, g2}
                Return NoRepeatRanges(list, MergeRangeStyle.Union)
            End If
            Return Nothing
        End Function


        ''' <summary>
        ''' 外部接口，合并区域组(求交)
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function IntersectGroupRange(ByVal group1 As List(Of Excel.Range),
                                                   ByVal group2 As List(Of Excel.Range),
                                                   ByVal eachGroupMergeStyle As MergeRangeStyle) As Excel.Range
            If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
            If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
            ' Unlike UnionGroupRange, Union style here merges each group into one range first,
            ' then intersects the two merged ranges.
            If eachGroupMergeStyle = MergeRangeStyle.Union Then
                Dim g1 = NoRepeatRange(group1, MergeRangeStyle.Union)
                Dim g2 = NoRepeatRange(group2, MergeRangeStyle.Union)
                Dim list As New List(Of Excel.Range) From {g1, g2}
                Return NoRepeatRange(list, MergeRangeStyle.Intersect)
            ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
                ' Each group is reduced by IntersectRange before the two results are intersected
                ' with each other.
                Dim g1 = IntersectRange(group1)
                Dim g2 = IntersectRange(group2)
                Dim list As New List(Of Excel.Range) From {g1, g2}
                Return NoRepeatRange(list, MergeRangeStyle.Intersect)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' 外部接口，合并区域组(求交)
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function IntersectGroupRangeAsList(ByVal group1 As List(Of Excel.Range),
                                                         ByVal group2 As List(Of Excel.Range),
                                                         ByVal eachGroupMergeStyle As MergeRangeStyle) As List(Of Excel.Range)
            If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
            If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
            ' Same steps as IntersectGroupRange, but NoRepeatRanges returns the result as a list.
            If eachGroupMergeStyle = MergeRangeStyle.Union Then
                Dim g1 = NoRepeatRange(group1, MergeRangeStyle.Union)
                Dim g2 = NoRepeatRange(group2, MergeRangeStyle.Union)
                Dim list As New List(Of Excel.Range) From {g1, g2}
                Return NoRepeatRanges(list, MergeRangeStyle.Intersect)
            ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
                Dim g1 = IntersectRange(group1)
                Dim g2 = IntersectRange(group2)
                Dim list As New List(Of Excel.Range) From {g1, g2}
                Return NoRepeatRanges(list, MergeRangeStyle.Intersect)
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' 求反
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function InverseRange(ByVal bigRectRng As Excel.Range,
                                            ByVal smallRng As Excel.Range) As List(Of Excel.Range)
            ' The list is created before the null check, so callers get an empty list rather than
            ' Nothing.
            Dim result As New List(Of Excel.Range)
            If bigRectRng Is Nothing Or smallRng Is Nothing Then Return result
            Dim rowCount = bigRectRng.Rows.Count
            Dim colCount = bigRectRng.Columns.Count
            ' Bounds run from 0, but only indices from 1 are used, matching the 1-based Cells
            ' indexing of bigRectRng later on. For bigRectRng B2:D4 the grid covers rows 1 to 3
            ' and columns 1 to 3.
            Dim array(rowCount, colCount) As Integer
            For i = 1 To rowCount
                For j = 1 To colCount
                    array(i, j) = 0
                Next
            Next
            Dim rowOffset = bigRectRng.Row
            Dim colOffset = bigRectRng.Column
            ' Each area of a multi-area range is marked separately, so disjoint selections are
            ' handled.
            For Each smallRng_a As Excel.Range In smallRng.Areas
                Dim rc As RECT
                ' Converts sheet coordinates to grid coordinates relative to bigRectRng. With
                ' bigRectRng B2:D4 and an area C3:C4, left = 3-2+1 = 2, right = 2, top = 2, bottom
                ' = 3.
                rc.left = smallRng_a.Column - colOffset + 1
                rc.right = rc.left + smallRng_a.Columns.Count - 1
                rc.top = smallRng_a.Row - rowOffset + 1
                rc.bottom = rc.top + smallRng_a.Rows.Count - 1
                For i = rc.top To rc.bottom
                    For j = rc.left To rc.right
                        ' Clips cells lying outside bigRectRng. An area A1 gives left = 0 and top
                        ' = 0, so it is skipped instead of indexing outside the grid.
                        If i >= 1 And i <= rowCount And j >= 1 And j <= colCount Then
                            array(i, j) = 1
                        End If
                    Next
                Next
            Next
            Dim ws = bigRectRng.Worksheet
            Dim ms As New Block
            ' Block.Search receives the grid with covered cells set to 1 and all others 0. Each
            ' returned rectangle is read as 1-based row and column bounds inside bigRectRng.
            Dim mrects = ms.Search(array)
            For Each r In mrects
                ' Cells is relative to bigRectRng, so grid coordinates map back directly. In the
                ' B2:D4 example, top = 1 and left = 1 give B2.
                Dim firstR As Excel.Range = bigRectRng.Cells(r.top, r.left)
                Dim lastR As Excel.Range = bigRectRng.Cells(r.bottom, r.right)
                ' Builds a rectangular range from its two corner cells on the same worksheet.
                Dim rect = ws.Range(firstR, lastR)
                result.Add(rect)
            Next
            Return result
        End Function


        ''' <summary>
        ''' 求反
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function InverseRangeRect(ByVal bigRectRng As Excel.Range,
                                                ByVal smallRng As Excel.Range) As List(Of MRect)
            ' Builds the same grid as InverseRange but returns Block.Search's rectangles in grid
            ' coordinates, without creating Excel ranges.
            Dim result As New List(Of MRect)
            If bigRectRng Is Nothing Or smallRng Is Nothing Then Return result
            Dim rowCount = bigRectRng.Rows.Count
            Dim colCount = bigRectRng.Columns.Count
            Dim array(rowCount, colCount) As Integer
            For i = 1 To rowCount
                For j = 1 To colCount
                    array(i, j) = 0
                Next
            Next
            Dim rowOffset = bigRectRng.Row
            Dim colOffset = bigRectRng.Column
            For Each smallRng_a As Excel.Range In smallRng.Areas
                Dim rc As RECT
                rc.left = smallRng_a.Column - colOffset + 1
                rc.right = rc.left + smallRng_a.Columns.Count - 1
                rc.top = smallRng_a.Row - rowOffset + 1
                rc.bottom = rc.top + smallRng_a.Rows.Count - 1
                For i = rc.top To rc.bottom
                    For j = rc.left To rc.right
                        If i >= 1 And i <= rowCount And j >= 1 And j <= colCount Then
                            array(i, j) = 1
                        End If
                    Next
                Next
            Next
            Dim ms As New Block
            ' Unlike InverseRange, this passes an extra argument 0 to Search, and the rectangles
            ' are returned without conversion.
            Return ms.Search(array, 0)
        End Function



    End Class

End Namespace
