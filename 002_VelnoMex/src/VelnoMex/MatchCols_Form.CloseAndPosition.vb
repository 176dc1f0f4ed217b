' Aligns a reference cell to a source range's rows, and closes the form from any of its close
' buttons.
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class MatchCols_Form
    Inherits Component.MyForm

    Private Function RefPosToRange(ByVal cell As Excel.Range, ByRef rng As Excel.Range) As Excel.Range
        Try
            Dim row As Integer = RangeHelper.GetMaxRow(rng)
            ' rng is ByRef, so the caller also gets the range resized to GetMaxRow rows.
            rng = rng.Resize(row, rng.Columns.Count)
            Dim cellCol As String = RangeHelper.GetColName(cell.Cells(1, 1))
            ' For example, if rng starts at row 3 with 10 rows and cell is in column D, the result
            ' is D3:D12.
            cell = cell.Worksheet.Range($"{cellCol}{rng.Row}").Resize(rng.Rows.Count)
        Catch ex As Exception
            Log.Err($"MatchColsForm.RefPosToRange: {ex.ToString()}")
        End Try
        ' If any step throws, the error is logged and cell comes back unchanged.
        Return cell
    End Function

    Private Sub MatchColsForm_btnClose_Click(sender As Object, e As EventArgs) Handles btnClose1.Click, btnClose2.Click, btnClose.Click
        Close()
    End Sub

End Class
End Namespace
