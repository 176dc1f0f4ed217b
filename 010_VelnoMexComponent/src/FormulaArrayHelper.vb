' Tests whether a worksheet range holds array formulas: wholly, at least partly, or as part of an
' array block that reaches past the range. IsAllArray and HasArray read Range.HasArray, which
' Excel returns as True, False or a non-Boolean value when cells are mixed. Both return False on
' hosts below their version gates. HasPartArray relies on HasArray to skip areas and cells without
' arrays before it compares each array block with its area.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Public Class FormulaArrayHelper

    ''' <summary>
    ''' Returns True only when every cell belongs to an array formula, because the mixed non-Boolean
    ''' answer counts as False.
    ''' </summary>
    Public Shared Function IsAllArray(ByVal rng As Excel.Range) As Boolean
        ' The check is skipped and False returned on Excel below version 16 or WPS below 12, so
        ' Excel version 15 yields False.
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return False
        Dim _result = False
        Try
            Dim ha = rng.HasArray
            If Not TypeOf (ha) Is Boolean Then
                _result = False
            Else
                _result = ha
            End If
        Catch ex As Exception
            _result = False
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Unlike IsAllArray, a mixed non-Boolean HasArray value counts as True, so a single array cell
    ''' anywhere in the range is enough.
    ''' </summary>
    Public Shared Function HasArray(ByVal rng As Excel.Range) As Boolean
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return False
        If rng Is Nothing Then Return False
        Dim _result = False
        Try
            Dim ha = rng.HasArray
            If Not TypeOf (ha) Is Boolean Then
                _result = True
            Else
                _result = ha
            End If
        Catch ex As Exception
            _result = False
        End Try
        Return _result
    End Function

    ''' <summary>
    ''' Returns True when some array block found in the range extends beyond the area that holds it;
    ''' an exception is logged and gives False.
    ''' </summary>
    Public Shared Function HasPartArray(ByVal rng As Excel.Range) As Boolean
        CommHelper.PR("HasPartArray Start")
        If rng Is Nothing Then Return False
        HasPartArray = False
        Try
            If Not HasArray(rng) Then Exit Function
            ' A single cell counts as partial when its array block spans more than one cell, e.g.
            ' a cell of a 2x2 array gives 4 > 1.
            If rng.Count = 1 Then
                If rng.CurrentArray.Cells.Count > 1 Then Return True
                Return False
            End If
            Dim dict As New Dictionary(Of String, Excel.Range)
            For Each ao As Excel.Range In rng.Areas
                If Not HasArray(ao) Then Continue For
                ' Blocks are gathered per area and keyed by address, so a block reached through
                ' several cells is compared only once.
                dict.Clear()
                For Each rng2 In RangeSplitHelper.SplitAndExtract(ao, False, CellType.Formula)
                    If Not HasArray(rng2) Then Continue For
                    For Each cell As Excel.Range In rng2.Cells
                        If Not HasArray(cell) Then Continue For
                        Dim carry = cell.CurrentArray
                        If Not dict.ContainsKey(carry.Address) Then dict.Add(carry.Address, carry)
                    Next
                Next
                ' Any block not wholly inside this area means the range cuts through an array.
                For Each item In dict.Values
                    If Not RangeHelper.IsContainRange(ao, item) Then Return True
                Next
            Next
        Catch ex As Exception
            Log.Err("HasPartArray:" & ex.Message)
        End Try
        CommHelper.PR("HasPartArray end")
    End Function
End Class
