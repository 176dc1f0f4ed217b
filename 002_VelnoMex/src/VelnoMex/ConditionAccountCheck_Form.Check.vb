Imports Microsoft.Office.Interop
Imports VelnoMex.Constant

Namespace VelnoMex
'科目核对: the buttons of both tabs
Partial Public Class ConditionAccountCheck_Form

    Private Sub BtAccountCheck_Click(sender As Object, e As EventArgs) Handles BtAccountCheck.Click
        AccountCheck(TextboxRngExist1.GetRange(), TextboxRngExist2.GetRange(), 0, 0, TNGroup.GetNum(), TNDecimal.GetNum())
    End Sub

    Private Sub BtAccountCheck_1_Click(sender As Object, e As EventArgs) Handles BtAccountCheck_1.Click
        AccountCheck(TextboxRngExist3.GetRange(), TextboxRngExist4.GetRange(), CInt(NB1.Value), CInt(NB2.Value), TNGroup_1.GetNum(), TNDecimal_1.GetNum())
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click, Button7_1.Click
        Me.Close()
    End Sub

    ''' <summary>The totals of ranges 3 and 4 are of the amount column NB2.</summary>
    Private Sub NB2_ValueChanged(sender As Object, e As EventArgs) Handles NB2.ValueChanged
        GetSelectRange(Me.TextboxRngExist3, Me.lbl_r3, True)
        GetSelectRange(Me.TextboxRngExist4, Me.lbl_r4, True)
    End Sub

    ''' <summary>
    ''' Pairs the amounts of the two ranges one to one (rounded to the decimals set), then lets a
    ''' group of up to nGroup amounts of one side stand for one amount of the other. On the second
    ''' tab (keyCol > 0) only rows with the same key column text pair, amounts in column amtCol;
    ''' on the first every cell is an amount. The amounts left without a partner are filled yellow.
    ''' </summary>
    Private Sub AccountCheck(rng1 As Excel.Range, rng2 As Excel.Range, keyCol As Integer, amtCol As Integer, nGroup As Integer, nDecimal As Integer)
        If rng1 Is Nothing OrElse rng2 Is Nothing Then
            Utils.CommHelper.MSGTT(My.Resources.RangeEmptyMsg, MsgBoxStyle.OkOnly, Me.Text)
            Exit Sub
        End If
        Dim left = ReadAmounts(rng1, keyCol, amtCol, nDecimal), right = ReadAmounts(rng2, keyCol, amtCol, nDecimal)
        For Each a In left.ToList()
            Dim b = right.FirstOrDefault(Function(x) x.Item1 = a.Item1 AndAlso x.Item2 = a.Item2)
            If b IsNot Nothing Then left.Remove(a) : right.Remove(b)
        Next
        MatchGroups(left, right, nGroup)
        MatchGroups(right, left, nGroup)
        rng1.Interior.Pattern = Excel.XlPattern.xlPatternNone
        rng2.Interior.Pattern = Excel.XlPattern.xlPatternNone
        For Each x In left.Concat(right)
            x.Item3.Interior.Color = RGB(255, 255, 0)
        Next
        LbStatus.Text = left.Count & " / " & right.Count
    End Sub

    Private Function ReadAmounts(rng As Excel.Range, keyCol As Integer, amtCol As Integer, nDecimal As Integer) As List(Of Tuple(Of String, Decimal, Excel.Range))
        Dim lst As New List(Of Tuple(Of String, Decimal, Excel.Range))
        rng = xlApp.Intersect(rng.Worksheet.UsedRange, rng)
        If rng Is Nothing Then Return lst
        Dim cells As IEnumerable(Of Excel.Range) = If(amtCol > 0, Enumerable.Range(1, rng.Rows.Count).Select(Function(r) CType(rng.Cells(r, amtCol), Excel.Range)), rng.Cells.Cast(Of Excel.Range)())
        For Each cell In cells
            If cell.Value Is Nothing OrElse Not IsNumeric(cell.Value) Then Continue For
            Dim key As String = If(keyCol > 0, CStr(rng.Cells(cell.Row - rng.Row + 1, keyCol).Value), "")
            lst.Add(Tuple.Create(key, Math.Round(CDec(cell.Value), nDecimal), cell))
        Next
        Return lst
    End Function

    ''' <summary>Each amount of singles that a group (2 to nGroup) of pool amounts with its key adds up to takes them out of both.</summary>
    Private Shared Sub MatchGroups(singles As List(Of Tuple(Of String, Decimal, Excel.Range)), pool As List(Of Tuple(Of String, Decimal, Excel.Range)), nGroup As Integer)
        For Each a In singles.ToList()
            Dim found = FindSum(pool.Where(Function(x) x.Item1 = a.Item1).ToList(), 0, a.Item2, nGroup, New List(Of Tuple(Of String, Decimal, Excel.Range)))
            If found Is Nothing Then Continue For
            singles.Remove(a)
            For Each x In found : pool.Remove(x) : Next
        Next
    End Sub

    Private Shared Function FindSum(cands As List(Of Tuple(Of String, Decimal, Excel.Range)), start As Integer, rest As Decimal, n As Integer, picked As List(Of Tuple(Of String, Decimal, Excel.Range))) As List(Of Tuple(Of String, Decimal, Excel.Range))
        If picked.Count >= 2 AndAlso rest = 0 Then Return picked
        If picked.Count >= n Then Return Nothing
        For i As Integer = start To cands.Count - 1
            picked.Add(cands(i))
            If FindSum(cands, i + 1, rest - cands(i).Item2, n, picked) IsNot Nothing Then Return picked
            picked.RemoveAt(picked.Count - 1)
        Next
        Return Nothing
    End Function

End Class
End Namespace
