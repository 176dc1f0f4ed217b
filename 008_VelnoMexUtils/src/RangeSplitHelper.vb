' Splits an Excel interop range into a list of sub-ranges and collects the merged areas of a
' range. The public Split, SplitAndExtract and SplitAndRemove overloads each build a RangeSplit
' with 0 and may run its visible/hidden split first. They then filter the pieces and return its
' RangeList. ExtractMergeCells takes RangeSplit's pieces and halves each one through TwoSplit,
' recursing until pieces are small enough to scan cell by cell, and appends every result to one
' shared list. The remaining private helpers classify areas by merge and table (ListObject) state
' and cut qualifying areas into one-column row blocks.
Namespace VelnoMex.Utils
Public Class RangeSplitHelper

    ''' <summary>
    ''' splitHidden defaults to True, so the visible/hidden split runs unless the caller passes
    ''' False; with False the result is whatever RangeSplit produces from the range alone.
    ''' </summary>
    Public Shared Function Split(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range, Optional ByVal splitHidden As Boolean = True) As List(Of Microsoft.Office.Interop.Excel.Range)
        If splitHidden = False Then
            Dim rs As New RangeSplit(aWorkRange, 0)
            Return rs.RangeList
        Else
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.SplitVisbleAndHidden()
            Return rs.RangeList
        End If
    End Function

    ''' <summary>
    ''' Single-type form: the one cellType is passed with OrCond. When requested, the visibility
    ''' split runs before Extract, so filtering applies to pieces that are already separated.
    ''' </summary>
    Public Shared Function SplitAndExtract(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range, ByVal splitHidden As Boolean, ByVal cellType As CellType) As List(Of Microsoft.Office.Interop.Excel.Range)
        If splitHidden = False Then
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.Extract(CondType.OrCond, cellType)
            Return rs.RangeList
        Else
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.SplitVisbleAndHidden()
            rs.Extract(CondType.OrCond, cellType)
            Return rs.RangeList
        End If
    End Function

    ''' <summary>
    ''' ParamArray overload; condType decides how the listed cell types combine when RangeSplit
    ''' filters the pieces.
    ''' </summary>
    Public Shared Function SplitAndExtract(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range, ByVal splitHidden As Boolean, ByVal condType As CondType, ByVal ParamArray cellTypes() As CellType) As List(Of Microsoft.Office.Interop.Excel.Range)
        If splitHidden = False Then
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.Extract(condType, cellTypes)
            Return rs.RangeList
        Else
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.SplitVisbleAndHidden()
            rs.Extract(condType, cellTypes)
            Return rs.RangeList
        End If
    End Function

    ''' <summary>
    ''' Counterpart of SplitAndExtract that calls Remove instead of Extract, with the same order of
    ''' visibility split first and filtering second.
    ''' </summary>
    Public Shared Function SplitAndRemove(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range, ByVal splitHidden As Boolean, ByVal cellType As CellType) As List(Of Microsoft.Office.Interop.Excel.Range)
        If splitHidden = False Then
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.Remove(CondType.OrCond, cellType)
            Return rs.RangeList
        Else
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.SplitVisbleAndHidden()
            rs.Remove(CondType.OrCond, cellType)
            Return rs.RangeList
        End If
    End Function

    Public Shared Function SplitAndRemove(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range, ByVal splitHidden As Boolean, ByVal condType As CondType, ByVal ParamArray cellTypes() As CellType) As List(Of Microsoft.Office.Interop.Excel.Range)
        If splitHidden = False Then
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.Remove(condType, cellTypes)
            Return rs.RangeList
        Else
            Dim rs As New RangeSplit(aWorkRange, 0)
            rs.SplitVisbleAndHidden()
            rs.Remove(condType, cellTypes)
            Return rs.RangeList
        End If
    End Function

    ''' <summary>
    ''' No visibility split happens here. Each piece of RangeSplit's list goes to the recursive
    ''' overload, which appends to mcRangeList, so results from all pieces build up in one list in
    ''' piece order.
    ''' </summary>
    Public Shared Function ExtractMergeCells(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range) As List(Of Microsoft.Office.Interop.Excel.Range)
        Dim mcRangeList = New List(Of Microsoft.Office.Interop.Excel.Range)
        Dim rs = New RangeSplit(aWorkRange, 0)
        Dim rsList = rs.RangeList
        For i = 1 To rsList.Count
            Dim rsCell = rsList(i - 1)
            ExtractMergeCells(rsCell, mcRangeList)
        Next
        Return mcRangeList
    End Function

    ''' <summary>
    ''' Returns False only when the range is Nothing or has no merged cells, and the caller ignores
    ''' the result. Ranges of up to 100 cells are scanned directly. Larger ones are halved, so a
    ''' half without merges is skipped by one HasMergeCells check instead of being read cell by
    ''' cell.
    ''' </summary>
    Private Shared Function ExtractMergeCells(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range,
                                              ByRef mcRangeList As List(Of Microsoft.Office.Interop.Excel.Range)) As Boolean
        If aWorkRange Is Nothing Then Return False
        If RangeHelper.HasMergeCells(aWorkRange) = False Then Return False
        If aWorkRange.Cells.CountLarge <= 100 Then
            For Each cell In aWorkRange.Cells
                ' Only cells that pass RangeHelper.IsMergeCellsFirst add their MergeArea; the
                ' other cells of a merge are passed over.
                If RangeHelper.IsMergeCellsFirst(cell) Then
                    mcRangeList.Add(cell.MergeArea)
                End If
            Next
            Return True
        End If

        Dim crange1 As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim crange2 As Microsoft.Office.Interop.Excel.Range = Nothing
        Dim canSplit = TwoSplit(aWorkRange, crange1, crange2)
        If canSplit Then
            If crange1 IsNot Nothing Then
                If RangeHelper.HasMergeCells(crange1) Then
                    ExtractMergeCells(crange1, mcRangeList)
                End If
            End If
            If crange2 IsNot Nothing Then
                If RangeHelper.HasMergeCells(crange2) Then
                    ExtractMergeCells(crange2, mcRangeList)
                End If
            End If
        Else
            ' TwoSplit fails for a single cell or on an interop error, and the range is then
            ' checked as a whole.
            If RangeHelper.IsMergeCellsFirst(aWorkRange) Then
                mcRangeList.Add(aWorkRange.MergeArea)
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Halves by rows whenever there is more than one row, otherwise by columns, with cell
    ''' coordinates relative to aWorkRange. Example: 5 rows give s = 2, so the halves are rows 1–2
    ''' and 3–5; a 1×7 range gives columns 1–3 and 4–7. A 1×1 range, a zero count or any exception
    ''' returns False and leaves the out ranges as passed.
    ''' </summary>
    Private Shared Function TwoSplit(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range,
                                     ByRef crange1 As Microsoft.Office.Interop.Excel.Range,
                                     ByRef crange2 As Microsoft.Office.Interop.Excel.Range) As Boolean
        If aWorkRange Is Nothing Then Return False
        Try
            Dim aRows = aWorkRange.Rows.Count
            Dim aColumns = aWorkRange.Columns.Count
            If aRows = 1 And aColumns = 1 Then Return False
            Dim aSheet = aWorkRange.Worksheet
            If aRows > 1 Then
                Dim s = CInt(Math.Floor(aRows / 2))
                crange1 = aSheet.Range(
                aWorkRange.Cells(1, 1), aWorkRange.Cells(s, aColumns))
                crange2 = aSheet.Range(
                aWorkRange.Cells(s + 1, 1), aWorkRange.Cells(aRows, aColumns))
                Return True
            ElseIf aRows = 1 Then
                If aColumns = 1 Then Return False
                Dim s = CInt(Math.Floor(aColumns / 2))
                crange1 = aSheet.Range(
                aWorkRange.Cells(1, 1), aWorkRange.Cells(aRows, s))
                crange2 = aSheet.Range(
                aWorkRange.Cells(1, s + 1), aWorkRange.Cells(aRows, aColumns))
                Return True
            End If
        Catch ex As Exception
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Areas that fail CheckIsExlSharp are kept whole, and qualifying areas are cut into one-column
    ''' blocks for each column. Any interop error ends the loop, and the blocks gathered so far are
    ''' returned.
    ''' </summary>
    Private Shared Function SplitAreasToList(ByVal aWorkRange As Microsoft.Office.Interop.Excel.Range) As List(Of Microsoft.Office.Interop.Excel.Range)
        Dim fRangeList = New List(Of Microsoft.Office.Interop.Excel.Range)
        Try
            For Each rng As Microsoft.Office.Interop.Excel.Range In aWorkRange.Areas
                Dim rows = rng.Rows.Count
                Dim cols = rng.Columns.Count
                If CheckIsExlSharp(rng) = False Then
                    fRangeList.Add(rng)
                Else
                    ' blockCount is one tenth of the cell count, rounded by CInt with banker's
                    ' rounding (25 cells give 2), and is at least 1. It serves as the block height
                    ' in rows.
                    Dim blockCount = CInt((rng.Cells.CountLarge) / 10)
                    If blockCount = 0 Then blockCount += 1
                    For c = 1 To cols
                        ' step1 is the row count divided by the block height, rounded up. Example:
                        ' 20 rows × 3 columns is 60 cells, giving a block height of 6 and step1 =
                        ' 4, so each column is taken as 6, 6, 6 and 2 rows.
                        Dim step1 = rows \ blockCount
                        If rows Mod blockCount <> 0 Then step1 += 1
                        Dim skip = 0
                        For i = 1 To step1
                            Dim take = blockCount
                            ' Shortens the last block so it ends at the area's last row.
                            If skip + take > rows Then
                                take = rows - skip
                            End If

                            ' Resize to take rows by one column, then Offset down by skip and
                            ' across to column c, both measured from the area's top-left cell.
                            Dim r As Microsoft.Office.Interop.Excel.Range = rng.Resize(take, 1).Offset(skip, c - 1)
                            fRangeList.Add(r)
                            skip += take

                        Next

                    Next
                End If
            Next

        Catch
        End Try
        Return fRangeList
    End Function

    ''' <summary>
    ''' True only for an area with no merged cells that either has more than 100,000 cells, where
    ''' the table check is skipped, or has a ListObject. Any error counts as False.
    ''' </summary>
    Private Shared Function CheckIsExlSharp(ByVal rCell As Microsoft.Office.Interop.Excel.Range) As Boolean
        Try
            If CheckMerge(rCell) Then Return False
            If rCell.Cells.CountLarge <= 100000 Then
                If Not CheckListObject(rCell) Then Return False
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    Private Shared Function CheckMerge(ByVal rCell As Microsoft.Office.Interop.Excel.Range) As Boolean
        Dim hasMerge = False
        Try
            ' MergeCells is DBNull when only part of the range is merged, so partial merges count
            ' as merged; a read error leaves the result False.
            If Convert.IsDBNull(rCell.MergeCells) OrElse Convert.ToBoolean(rCell.MergeCells) Then
                hasMerge = True
            End If
        Catch
        End Try
        Return hasMerge
    End Function

    Private Shared Function CheckListObject(ByVal rCell As Microsoft.Office.Interop.Excel.Range) As Boolean
        Dim hasListObject = False
        Try
            ' A failed ListObject read is treated as no table.
            Dim listObject = rCell.ListObject
            If listObject IsNot Nothing Then hasListObject = True
        Catch
        End Try
        Return hasListObject
    End Function

    ''' <summary>
    ''' True only when the range intersects a table on its sheet and that intersection's
    ''' AddressLocal equals the table's own, meaning the range covers the whole table. Returns False
    ''' at once when CheckListObject finds no table.
    ''' </summary>
    Private Shared Function CheckRangeCross(ByVal aRange As Microsoft.Office.Interop.Excel.Range) As Boolean
        If Not CheckListObject(aRange) Then Return False
        Dim aSheet = aRange.Worksheet
        Dim lstCount = aSheet.ListObjects.Count
        ' ListObjects is 1-based, so the loop runs from 1 to Count.
        For i = 1 To lstCount
            Dim targObj = aSheet.ListObjects(i)
            Dim targRng = targObj.Range
            ' Intersect gives Nothing for a table that does not overlap the range, and such tables
            ' are skipped.
            Dim rng = aRange.Application.Intersect(aRange, targRng)
            If rng Is Nothing Then
                Continue For
            Else
                Dim ca1 = rng.AddressLocal
                Dim ca2 = targRng.AddressLocal
                If ca1 = ca2 Then Return True
            End If
        Next
        Return False
    End Function

End Class
End Namespace
