' Manages a grid of text-replacement rules on the form and applies them to Excel cells. Rules are
' typed into the grid or read from two single-column ranges: btnAdd_Click validates the ranges
' with getOrCheckInnerRng, reads them with getFromRng and appends rows with addReplaceRule. In
' font mode each rule also carries one Excel Font per character of its new text, kept in the Tag
' of the grid's second cell, and GetReplaceRule reads rules back from the grid. replaceText
' rewrites values in a MultiAreaDatar buffer, while replaceTextAndFont edits live cells through
' replaceCellTextAndFont, which relies on changeTextRng for both the new value and the positions
' of each insertion. Option Compare Text makes the VB = comparisons of strings case-insensitive,
' but the .NET Contains, IndexOf and Replace calls below are unaffected.
Option Compare Text
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class TextReplace_Form
    Inherits Component.MyForm

    Private Sub AutoReplaceFont(ByVal sender As Object, ByVal e As EventArgs) Handles ckReplaceFont.CheckedChanged
        If ckReplaceFont.Checked = True Then
            ' Turning off AllowUserToAddRows first removes the placeholder new row, so Rows.Count
            ' counts only real rules; otherwise an empty grid would still count 1 and prompt.
            dgReplace.AllowUserToAddRows = False
            If dgReplace.Rows.Count > 0 Then
                ' Font mode needs a font list in each row's Tag, which only btnAdd can supply, so
                ' existing rows are cleared only after the user confirms.
                If MSGTT(ResText.FormatArray(My.Resources.StartReplaceMsg, "StartReplaceMsg", New Object() {ckReplaceFont.Text}), MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                    dgReplace.Rows.Clear()
                Else
                    ' Unchecking raises CheckedChanged again, and the ElseIf branch restores
                    ' ReadOnly and AllowUserToAddRows, so exiting here leaves the grid editable.
                    ckReplaceFont.Checked = False
                    Exit Sub
                End If
            End If
            dgReplace.ReadOnly = True
        ElseIf ckReplaceFont.Checked = False Then
            dgReplace.ReadOnly = False
            dgReplace.AllowUserToAddRows = True
        End If
    End Sub

    ''' <summary>
    ''' Appends one row per rule with the original text in column 0 and the new text in column 1.
    ''' Existing rows are kept. The font list is stored only in font mode, and it goes in column 1's
    ''' Tag.
    ''' </summary>
    Private Sub addReplaceRule(ByVal lst As List(Of ReplaceRule), ByVal isFont As Boolean)
        For Each item As ReplaceRule In lst
            Dim rowIdx As Integer = dgReplace.Rows.Add()
            dgReplace.Rows(rowIdx).Cells(0).Value = item.OriginalTexy
            dgReplace.Rows(rowIdx).Cells(1).Value = item.NewText
            If isFont = True Then dgReplace.Rows(rowIdx).Cells(1).Tag = item.FontLst
        Next
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdd.Click
        ' Shows a message and stops when either range is missing, the row counts differ or either
        ' range spans more than one column. This guarantees that getFromRng can read both ranges
        ' row by row in column 1.
        If Not getOrCheckInnerRng(True) Then Exit Sub
        Dim rngOriginal As Excel.Range = tbRngOriginalCus.GetRange
        Dim rngNew As Excel.Range = tbRngNewCus.GetRange
        Dim isFont As Boolean = ckReplaceFont.Checked

        Dim lst As List(Of ReplaceRule) = getFromRng(rngOriginal, rngNew, isFont)
        addReplaceRule(lst, isFont)
    End Sub

    Private Function GetReplaceRule() As List(Of ReplaceRule)
        Dim lst As New List(Of ReplaceRule)
        Try
            For Each row As DataGridViewRow In dgReplace.Rows
                If row.IsNewRow Then Continue For
                ' Rows without original text are dropped. The new text may be Nothing, and
                ' replaceText then removes the matched text.
                If String.IsNullOrEmpty(row.Cells(0).Value?.ToString()) Then Continue For
                Dim item As New ReplaceRule With {
                    .OriginalTexy = row.Cells(0).Value,
                    .NewText = row.Cells(1).Value?.ToString()
                }
                If row.Cells(1).Tag IsNot Nothing Then
                    Try
                        ' Any failure assigning the Tag to FontLst is swallowed, leaving the rule
                        ' without fonts.
                        item.FontLst = row.Cells(1).Tag
                    Catch ex As Exception
                    End Try
                End If
                ' Contains relies on ReplaceRule's Equals to skip a repeated rule. The outer Try
                ' returns whatever rules were collected before an exception.
                If Not lst.Contains(item) Then lst.Add(item)
            Next
        Catch ex As Exception
        End Try
        Return lst
    End Function

    Private Sub DgReplace_leave(ByVal sender As Object, ByVal e As EventArgs) Handles dgReplace.Leave
        ' Commits a cell still being edited when focus leaves the grid, so later reads of cell
        ' values see the typed text.
        dgReplace.EndEdit()
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        ' An empty grid, or one holding only the placeholder new row at index 0, has nothing to
        ' clear.
        If dgReplace.Rows.Count = 0 OrElse dgReplace.Rows(0).IsNewRow Then Exit Sub
        If MSGTT(My.Resources.ConfirmClearRule, MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then dgReplace.Rows.Clear()
    End Sub

    Private Sub dgReplace_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgReplace.CellContentClick
        ' Header clicks arrive with RowIndex -1, and the placeholder row has no rule to delete.
        If e.RowIndex < 0 Or e.RowIndex = dgReplace.NewRowIndex Then Exit Sub
        If dgReplace.Columns(e.ColumnIndex).Name = "colDelete" Then
            '将行删除
            If MSGTT(My.Resources.ConfirmDeleteRule, MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then dgReplace.Rows.RemoveAt(e.RowIndex)
        End If
    End Sub

    Private Sub dgReplace_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgReplace.CellFormatting
        ' The third column shows the delete label on every row except the placeholder new row.
        ' Written only when it differs: each write repaints the row, which formats it again.
        Dim label As String = If(dgReplace.Rows(e.RowIndex).IsNewRow, "", My.Resources.删除)
        If Not Equals(dgReplace.Rows(e.RowIndex).Cells(2).Value, label) Then dgReplace.Rows(e.RowIndex).Cells(2).Value = label
    End Sub

    Private Function getFromRng(ByVal rngOriginal As Excel.Range, ByVal rngNew As Excel.Range, ByVal isFont As Boolean) As List(Of ReplaceRule)
        Dim lst As New List(Of ReplaceRule)
        Dim MDataOriginal As New SingleAreaDatar
        Dim MDataNew As New SingleAreaDatar
        ' Both buffers are indexed from 1 as data(row, column). Rows where either side is empty
        ' are skipped, so the output can be shorter than the range.
        MDataOriginal.Read(rngOriginal, False)
        MDataNew.Read(rngNew, False)

        For i As Integer = 1 To MDataOriginal.rows
            If MDataNew.data(i, 1) Is Nothing Or MDataOriginal.data(i, 1) Is Nothing Then Continue For
            Dim item As New ReplaceRule With {
                    .OriginalTexy = MDataOriginal.data(i, 1),
                    .NewText = MDataNew.data(i, 1)
                }
            If isFont = True Then
                ' Indexing the range with (i, 1) is relative to its top-left cell, so buffer row i
                ' maps to the i-th cell of the new-text range.
                Dim rng As Excel.Range = rngNew(i, 1)
                Dim GetFontIn As New List(Of Microsoft.Office.Interop.Excel.Font)
                ' One font per character of the new text's string form. For example, "ab" yields
                ' fonts for characters 1 and 2. replaceCellTextAndFont indexes FontLst by offset
                ' in NewText, so the two lengths must match.
                Dim charCount = MDataNew.data(i, 1).ToString.Length()
                For i2 As Integer = 1 To charCount
                    GetFontIn.Add(rng.Characters(i2, 1).Font)
                Next
                item.FontLst = GetFontIn
            End If
            lst.Add(item)
        Next
        Return lst
    End Function

    Private Function getFromRng2(ByVal rngOriginal As Excel.Range, ByVal rngNew As Excel.Range) As System.Collections.Generic.Dictionary(Of String, System.Collections.Generic.List(Of Excel.Font))
        Dim MDataOriginal As New SingleAreaDatar
        Dim MDataNew As New SingleAreaDatar
        MDataOriginal.Read(rngOriginal, False)
        MDataNew.Read(rngNew, False)
        Dim lst As New Dictionary(Of String, System.Collections.Generic.List(Of Excel.Font))

        For i As Integer = 1 To rngNew.Rows.Count
            If MDataNew.data(i, 1) Is Nothing Or MDataOriginal.data(i, 1) Is Nothing Then Continue For
            ' A non-Nothing value whose string form is empty aborts the whole result with Nothing
            ' instead of skipping the row.
            If String.IsNullOrEmpty(MDataNew.data(i, 1)?.ToString()) Then Return Nothing
            Dim rng As Excel.Range = rngNew(i, 1)
            Dim GetFontIn As New List(Of Excel.Font)
            Dim charCount = MDataNew.data(i, 1).ToString.Length()
            For i2 As Integer = 1 To charCount
                GetFontIn.Add(rng.Characters(i2, 1).Font)
            Next
            ' When an original text repeats, the first row's fonts are kept and later rows are
            ' ignored.
            If Not lst.ContainsKey(MDataOriginal.data(i, 1)) Then lst.Add(MDataOriginal.data(i, 1), GetFontIn)
        Next
        Return lst
    End Function

    ''' <summary>
    ''' Runs the same three checks, in the same order, as getOrCheckInnerRng. The difference is that
    ''' it always reports failures through Task.ShowError.
    ''' </summary>
    Private Function checkInnerRng() As Boolean
        Dim rngOriginal As Excel.Range = tbRngOriginalCus.GetRange
        Dim rngNew As Excel.Range = tbRngNewCus.GetRange
        If rngOriginal Is Nothing Or rngNew Is Nothing Then
            Task.ShowError(My.Resources.RangeEmptyMsg, MsgBoxStyle.OkOnly, "提示")
            Return False
        End If
        If rngOriginal.Rows.Count <> rngNew.Rows.Count Then
            Task.ShowError(My.Resources.RangeRowsDifferMsg, MsgBoxStyle.OkOnly, "提示")
            Return False
        End If
        If rngOriginal.Columns.Count <> 1 Or rngNew.Columns.Count <> 1 Then
            Task.ShowError(My.Resources.RangeOneColumnMsg, MsgBoxStyle.OkOnly, "提示")
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' With ShowMsg False it serves as a silent test, returning False without any prompt.
    ''' </summary>
    Private Function getOrCheckInnerRng(ByVal ShowMsg As Boolean) As Boolean
        Dim rngOriginal As Excel.Range = tbRngOriginalCus.GetRange
        Dim rngNew As Excel.Range = tbRngNewCus.GetRange
        If rngOriginal Is Nothing Or rngNew Is Nothing Then
            If ShowMsg = True Then MSGTT(My.Resources.RangeEmptyMsg, MsgBoxStyle.OkOnly, "提示")
            Return False
        End If
        If rngOriginal.Rows.Count <> rngNew.Rows.Count Then
            If ShowMsg = True Then MSGTT(My.Resources.RangeRowsDifferMsg, MsgBoxStyle.OkOnly, "提示")
            Return False
        End If
        If rngOriginal.Columns.Count <> 1 Or rngNew.Columns.Count <> 1 Then
            If ShowMsg = True Then MSGTT(My.Resources.RangeOneColumnMsg, MsgBoxStyle.OkOnly, "提示")
            Return False
        End If
        Return True
    End Function

    Private Sub replaceText(ByRef dataMulti As MultiAreaDatar, ByVal lst As List(Of ReplaceRule))
        If dataMulti Is Nothing Then Exit Sub
        For r As Integer = 1 To dataMulti.rows
            For c As Integer = 1 To dataMulti.cols
                If Task.IsCancel() Then Exit Sub
                ' Only cells flagged as selected in the buffer are processed, and cancellation is
                ' checked before each cell.
                If dataMulti.IsInSelection(r, c) = False Then Continue For
                Try
                    If dataMulti.rectData(r, c) Is Nothing Then Continue For
                    If String.IsNullOrEmpty(dataMulti.rectData(r, c)) Then Continue For
                    ' An Excel error value is reported as a tip and has its selection flag removed
                    ' instead of being replaced.
                    If ExcelErrorHelper.IsError(dataMulti.rectData(r, c)) Then
                        Task.AddTip(My.Resources.TipErrorCell, dataMulti.GetReportCellInfo(r, c))
                        dataMulti.RemoveSelectionFlag(r, c)
                        Continue For
                    End If
                    ' Rules are applied in list order, each on the result of the previous one. For
                    ' example, a→b followed by b→c turns "a" into "c".
                    For idx As Integer = 0 To lst.Count - 1
                        If String.IsNullOrEmpty(lst(idx).OriginalTexy) Then Continue For
                        dataMulti.rectData(r, c) = dataMulti.rectData(r, c)?.ToString().Replace(lst(idx).OriginalTexy, lst(idx).NewText)
                        ' Once the cell is empty, the remaining rules cannot match anything.
                        If String.IsNullOrEmpty(dataMulti.rectData(r, c)) Then Exit For
                    Next
                Catch ex As Exception
                    ' An error is logged against this cell only, and the loop goes on with the
                    ' next cell.
                    Task.AddError(ResText.FormatArray(My.Resources.TaskExecutionError, "TaskExecutionError", New Object() {TabPage1.Text, ex.Message}), dataMulti.GetReportCellInfo(r, c))
                End Try
            Next
        Next
    End Sub

    ''' <summary>
    ''' Has the same cell filtering as replaceText, but it works on each cell's live Range, because
    ''' fonts can only be set on the worksheet.
    ''' </summary>
    Private Sub replaceTextAndFont(ByVal dataMulti As MultiAreaDatar, ByVal lst As List(Of ReplaceRule))
        If dataMulti Is Nothing Then Exit Sub
        For r As Integer = 1 To dataMulti.rows
            For c As Integer = 1 To dataMulti.cols
                If Task.IsCancel() Then Exit Sub
                If dataMulti.IsInSelection(r, c) = False Then Continue For
                If String.IsNullOrEmpty(dataMulti.rectData(r, c)?.ToString()) Then Continue For
                If ExcelErrorHelper.IsError(dataMulti.rectData(r, c)) Then
                    Task.AddTip(My.Resources.TipErrorCell, dataMulti.GetReportCellInfo(r, c))
                    dataMulti.RemoveSelectionFlag(r, c)
                    Continue For
                End If
                Try
                    replaceCellTextAndFont(dataMulti.rectRange(r, c), lst)
                Catch ex As Exception
                    Task.AddError(ResText.FormatArray(My.Resources.TaskExecutionError, "TaskExecutionError", New Object() {TabPage1.Text, ex.Message}), dataMulti.GetReportCellInfo(r, c))
                End Try
            Next
        Next
    End Sub

    Private Sub replaceCellTextAndFont(ByVal rng As Excel.Range, ByVal lst As List(Of ReplaceRule))
        If rng Is Nothing Then Exit Sub
        ' A multi-cell range, such as a merged area, is reduced to its top-left cell.
        If rng.Count > 1 Then rng = rng.Cells(1, 1)
        If String.IsNullOrEmpty(rng.Value?.ToString()) Then Exit Sub
        ' changeTextRng writes the new value itself. Nothing or an empty result means no fonts
        ' need applying.
        Dim dicChangePos As Dictionary(Of String, List(Of Integer)) = changeTextRng(rng, lst) '返回修改的文字下标与对应的文字
        If dicChangePos Is Nothing OrElse dicChangePos.Count = 0 Then Exit Sub
        For Each ruleItem As ReplaceRule In lst
            If Not dicChangePos.ContainsKey(ruleItem.OriginalTexy) Then Continue For
            Dim GetChangeIdxExcel As List(Of Integer) = dicChangePos(ruleItem.OriginalTexy)
            If Not GetChangeIdxExcel.Count > 0 Then Continue For
            Dim FontLst As List(Of Excel.Font) = ruleItem.FontLst
            For Each excelRealIdx As Integer In GetChangeIdxExcel
                ' Positions are 0-based and Characters is 1-based, hence the +1. For example,
                ' "xAy" with A→BC records position 1, so characters 2 and 3 get FontLst(0) and
                ' FontLst(1). FontLst must hold at least one font per character of NewText.
                For NewIdx As Integer = 0 To ruleItem.NewText.Length - 1
                    Dim ActFont As Excel.Font = rng.Characters(excelRealIdx + NewIdx + 1, 1).Font
                    ActFont.Name = FontLst(NewIdx).Name
                    ActFont.Color = FontLst(NewIdx).Color
                    ActFont.FontStyle = FontLst(NewIdx).FontStyle
                    ActFont.Size = FontLst(NewIdx).Size
                    ActFont.Bold = FontLst(NewIdx).Bold
                    ActFont.Italic = FontLst(NewIdx).Italic
                    ActFont.Strikethrough = FontLst(NewIdx).Strikethrough
                    ActFont.Superscript = FontLst(NewIdx).Superscript
                    ActFont.Subscript = FontLst(NewIdx).Subscript
                    ActFont.OutlineFont = FontLst(NewIdx).OutlineFont
                    ActFont.Shadow = FontLst(NewIdx).Shadow
                    ActFont.Underline = FontLst(NewIdx).Underline
                    ActFont.ThemeFont = FontLst(NewIdx).ThemeFont
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' 修改文字，并返回下标
    ''' </summary>
    ''' <returns>键为原文字，值为替换处的字符下标</returns>
    Private Function changeTextRng(ByRef rng As Excel.Range, ByVal lst As List(Of ReplaceRule)) As Dictionary(Of String, List(Of Integer))
        If rng Is Nothing Then Return Nothing
        ' The caller has already ensured the value is non-empty. Rules run in list order over the
        ' evolving text.
        Dim Text As String = rng.Value.ToString()
        '记录原始的下标、和相应的新旧文本
        Dim dicChangeIdx As New Dictionary(Of String, List(Of Integer))

        For i As Integer = 0 To lst.Count - 1
            If String.IsNullOrEmpty(lst(i).OriginalTexy) Then Continue For
            ' CheckText is the unscanned tail of Text, and newIdx tracks where that tail starts
            ' inside the rewritten Text.
            Dim CheckText As String = Text
            Dim newIdx As Integer = 0
            While (Not CheckText = "") AndAlso CheckText.Contains(lst(i).OriginalTexy)
                ' Example: Text "aXbX" with X→YY. The first match gives idxTmp 1 and newIdx 1,
                ' turning Text into "aYYbX". newIdx then moves to 3 and CheckText becomes "bX".
                ' The second match gives newIdx 4, so X records [1, 4] and Text ends as "aYYbYY".
                Dim idxTmp As Integer = CheckText.IndexOf(lst(i).OriginalTexy)
                newIdx += idxTmp
                Text = Text.Substring(0, newIdx) & lst(i).NewText & Text.Substring(newIdx + lst(i).OriginalTexy.Length)
                ' If the text becomes empty, the cell is cleared at once and Nothing tells the
                ' caller there is nothing to format.
                If Text = "" Then
                    rng.Value = vbNullString
                    Return Nothing
                End If
                CheckText = CheckText.Substring(idxTmp + lst(i).OriginalTexy.Length)
                ' A length change moves everything after this insertion. Positions recorded by
                ' earlier rules that lie beyond newIdx are shifted by the difference, so they
                ' still point at their inserted text.
                If Not (lst(i).NewText.Length = lst(i).OriginalTexy.Length) Then
                    '遍历并修改额外修改的下标
                    For Each key As String In dicChangeIdx.Keys
                        For j As Integer = 0 To dicChangeIdx(key).Count - 1
                            If dicChangeIdx(key)(j) > newIdx Then dicChangeIdx(key)(j) += lst(i).NewText.Length - lst(i).OriginalTexy.Length
                        Next
                    Next
                End If
                If dicChangeIdx.ContainsKey(lst(i).OriginalTexy) = True Then
                    dicChangeIdx(lst(i).OriginalTexy).Add(newIdx)
                Else
                    dicChangeIdx.Add(lst(i).OriginalTexy, New List(Of Integer) From {newIdx})
                End If
                ' Skipping past the inserted text keeps newIdx aligned with the start of CheckText
                ' for the next match.
                newIdx += lst(i).NewText.Length
            End While
        Next
        ' The value is written once, after all rules, so every recorded position refers to this
        ' final text.
        rng.Value = Text
        Return dicChangeIdx
    End Function

    Private Sub btnExitSpecial_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExitSpecial.Click
        Me.Close()
    End Sub

    Private Sub rbTOther_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbTOther.CheckedChanged
        ' The custom target text box is usable only while its "other" option is selected.
        rtbTargetText.Enabled = rbTOther.Checked
    End Sub

    Private Sub rbROther_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbROther.CheckedChanged
        ' The same applies to the replacement box and its own "other" option.
        rtbReplaceText.Enabled = rbROther.Checked
    End Sub

    Private Sub TsEnterCharMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TsEnterCharMenuItem.Click
        ' Appends a vertical tab character to the target text.
        rtbTargetText.AppendText(vbVerticalTab)
    End Sub

    Private Sub TsAsteriskMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TsAsteriskMenuItem.Click
        rtbTargetText.AppendText("*")
    End Sub

    Private Sub TsTildeMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TsTildeMenuItem.Click
        rtbTargetText.AppendText("~")
    End Sub

    Private Sub TsCharMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TsCharMenuItem.Click
        Try
            ' InputBox returns an empty string on Cancel, which the Trim check below treats as no
            ' input.
            Dim InputCharValue As String = InputBox(My.Resources.InputCharValueMsg, My.Resources.SpecialChar)
            If InputCharValue.Trim = "" Then Exit Sub
            If Not IsNumeric(InputCharValue) Then Exit Sub
            ' IsNumeric accepts values such as "65.5", which Convert.ToInt32 rejects. Codes
            ' outside Chr's range also throw, and both cases are only logged. For example, "65"
            ' appends "A".
            Dim InputCharValueInt As Integer = Convert.ToInt32(InputCharValue.Trim())
            rtbTargetText.AppendText(Chr(InputCharValueInt))
        Catch ex As Exception
            Utils.Log.Err("Replace GetChar " & ex.ToString())
        End Try
    End Sub

    Private Sub rtbTargetText_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtbTargetText.TextChanged
        ' Length counts UTF-16 code units, so a vertical tab inserted from the menu counts as one
        ' character.
        lblCount1.Text = ResText.FormatArray(My.Resources.CharacterCount, "Character count", New Object() {rtbTargetText.Text.Length})
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Appends the literal token #CallText to the replacement text.
        rtbReplaceText.AppendText("#CallText")
    End Sub

    Private Sub S2ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        rtbReplaceText.AppendText("*")
    End Sub

    Private Sub S1ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        rtbReplaceText.AppendText("~")
    End Sub

End Class
End Namespace
