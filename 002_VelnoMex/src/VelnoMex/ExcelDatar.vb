' Copies cell values or formulas from one Excel range to another through a shared 2-D array. A
' read stores the source's row and column counts, and a later write resizes the target's top-left
' cell to that same shape. The matching read must run before a write, because the write uses the
' data, rows and cols the read left behind.
Imports Microsoft.Office.Interop
Imports ClipboardLibrary

Namespace VelnoMex
Public Class ExcelDatar

    ''' <summary>
    ''' For a single cell this is a (1,1) array built by hand, whose index-0 slots are never used.
    ''' </summary>
    Public data As Object(,)
    Public rows As Long
    Public cols As Long
    Public Function ReadRange(ByVal all As Excel.Range) As Boolean
        On Error Resume Next
        ReadRange = False
        If all Is Nothing Then Exit Function
        Me.rows = all.Rows.Count
        Me.cols = all.Columns.Count
        ' Reading Value from a one-cell range gives a scalar rather than an array, so it is
        ' wrapped by hand.
        If all.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = all.Cells(1, 1).Value
        ElseIf all.Cells.Count > 1 Then
            data = all.Value
        End If
        ReadRange = True
    End Function
    Public Function WriteRange(ByVal tar As Excel.Range) As Boolean
        On Error Resume Next
        WriteRange = False
        If tar Is Nothing Or data Is Nothing Then Exit Function
        ' A 3-by-4 source gives 12, so the target's first cell is resized to a 3-by-4 block.
        If Me.rows * Me.cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then
                tar.Cells(1, 1).Value = data(1, 1)
            End If
        ElseIf Me.rows * Me.cols > 1 Then
            With tar.Cells(1, 1).Resize(Me.rows, Me.cols)
                .Value = Me.data
            End With
        End If
        ' On Error Resume Next suppresses exceptions, so Err.Number is the only sign of failure.
        If Err.Number <> 0 Then Exit Function
        WriteRange = True
    End Function
    Public Function ReadRangeFormula(ByVal all As Excel.Range) As Boolean
        On Error Resume Next
        ReadRangeFormula = False
        If all Is Nothing Then Exit Function
        Me.rows = all.Rows.Count
        Me.cols = all.Columns.Count
        If all.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = all.Cells(1, 1).Formula
        ElseIf all.Cells.Count > 1 Then
            ' Formula on a multi-cell range returns a 1-based 2-D array, the same as Value.
            data = all.Formula
        End If
        ReadRangeFormula = True
    End Function
    Public Function WriteRangeFormula(ByVal tar As Excel.Range) As Boolean
        On Error Resume Next
        WriteRangeFormula = False
        If tar Is Nothing Or data Is Nothing Then Exit Function
        If Me.rows * Me.cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then
                tar.Cells(1, 1).Formula = data(1, 1)
            End If
        ElseIf Me.rows * Me.cols > 1 Then
            With tar.Cells(1, 1).Resize(Me.rows, Me.cols)
                .Formula = data
            End With
        End If
        If Err.Number <> 0 Then Exit Function
        WriteRangeFormula = True
    End Function
End Class
End Namespace
