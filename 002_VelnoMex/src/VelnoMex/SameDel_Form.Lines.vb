Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class SameDel_Form

    ''' <summary>
    ''' Third and fourth tabs (同行 / 同列): the first tab's removal, within each row (Button6) or
    ''' each column (Button8) of the area, with that tab's count, keep, count-range and close-up
    ''' choices.
    ''' </summary>
    Private Sub SameDelLine_Click(sender As Object, e As EventArgs) Handles Button6.Click, Button8.Click
        ' Button6 works on the rows of the area and Button8 on its columns; byRow picks which
        ' tab's range box, combos, limits and check box feed every later step.
        Dim byRow As Boolean = sender Is Button6
        Dim rng As Excel.Range = If(byRow, Textbox_rng3, Textbox_rng4).GetRange()
        ' Intersect with UsedRange trims a selection of whole rows or columns down to cells in
        ' use, and gives Nothing when the two do not overlap, which the next check catches.
        If rng IsNot Nothing Then rng = GLB.xlApp.Intersect(rng.Worksheet.UsedRange, rng)
        If rng Is Nothing Then
            CommHelper.MSGTT(Language.Getstring(Language.GetString_En.CompSearch_SelectRng_Msg), MsgBoxStyle.OkOnly, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
            Exit Sub
        End If
        Dim mode As Integer = If(byRow, cmbCount3, cmbCount4).SelectedIndex
        ' Math.Max turns a SelectedIndex of -1 (nothing chosen) into 0.
        Dim iSave As Integer = Math.Max(0, If(byRow, cmbSave3, cmbSave4).SelectedIndex)
        ' As on the first tab: mode 1 removes every copy, mode 0 keeps one.
        If mode = 1 Then iSave = 0
        ' Keep index 0 means remove all, which mode 0 does not allow, so it becomes 1 (keep the
        ' first copy).
        If mode = 0 AndAlso iSave = 0 Then iSave = 1
        Dim iMin As Integer = CInt(If(byRow, nudMin3, nudMin4).Value), iMax As Integer = CInt(If(byRow, nudMax3, nudMax4).Value)
        Dim closeUp As Boolean = If(byRow, CheckBox3, CheckBox4).Checked

        Dim data(,) As Object = Nothing
        UnUseExcelHelper.ReadRange(rng, data)
        Dim rows As Integer = rng.Rows.Count, cols As Integer = rng.Columns.Count
        ' Each pass handles one line on its own, so the same text in two different rows (or
        ' columns) never counts as a repeat.
        For a As Integer = 1 To If(byRow, rows, cols)
            Dim cells As New List(Of Tuple(Of Integer, Integer))
            For b As Integer = 1 To If(byRow, cols, rows)
                ' Pairs are (row, column) in line order, e.g. row a gives (a,1)…(a,cols) and
                ' column a gives (1,a)…(rows,a).
                cells.Add(If(byRow, Tuple.Create(a, b), Tuple.Create(b, a)))
            Next
            Dim count As New Dictionary(Of String, Integer), seen As New Dictionary(Of String, Integer)
            For Each p In cells
                Dim k As String = CStr(data(p.Item1, p.Item2))
                ' Empty cells are never counted, and the second loop skips them, so they are never
                ' kept.
                If Not String.IsNullOrEmpty(k) Then count(k) = If(count.ContainsKey(k), count(k) + 1, 1)
            Next
            Dim kept As New List(Of Object)
            For Each p In cells
                Dim k As String = CStr(data(p.Item1, p.Item2))
                If String.IsNullOrEmpty(k) Then Continue For
                seen(k) = If(seen.ContainsKey(k), seen(k) + 1, 1)
                Dim c As Integer = count(k)
                ' In mode 3 a text is hit when its count in the line is within iMin..iMax, e.g. 3
                ' copies with 2..4; in the other modes any repeated text is hit.
                Dim hit As Boolean = If(mode = 3, c >= iMin AndAlso c <= iMax, c > 1)
                ' Outside mode 1, a cell stays when its text is not hit, is the first copy with
                ' keep index 1, or is the last copy with keep index 2; e.g. a,b,a,a with index 2
                ' becomes "",b,"",a.
                Dim keep As Boolean = If(mode = 1, c > 1, Not hit OrElse (iSave = 1 AndAlso seen(k) = 1) OrElse (iSave = 2 AndAlso seen(k) = c))
                If keep Then kept.Add(data(p.Item1, p.Item2)) Else data(p.Item1, p.Item2) = ""
            Next
            ' Close-up rewrites the whole line: kept values are packed from its start and the rest
            ' blanked, so "",b,"",a becomes b,a,"","".
            If closeUp Then
                For i As Integer = 0 To cells.Count - 1
                    data(cells(i).Item1, cells(i).Item2) = If(i < kept.Count, kept(i), "")
                Next
            End If
        Next
        ' The backup is taken before WriteRange, so it holds the values as they were.
        Backup.Backup_Rng(rng)
        UnUseExcelHelper.WriteRange(rng, data, rows, cols)
        Backup.Backup_DoOK(Language.GetString(Language.GetString_En.Backup_OK_Remove))
        ' The form closes only after a write; an empty range returns earlier and leaves it open.
        Me.Close()
    End Sub

End Class
End Namespace
