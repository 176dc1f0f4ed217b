' Matches each value in one target condition column against a source range and writes the matched
' source values into a target write column, optionally repeating this across several sheets.
' SingleTestM collects the write ranges, points the condition and source ranges at each one's
' sheet, and asks CreateAlgMatcher for a matcher. It then runs DoMatchSingle and writes each
' result list down its column. CreateAlgMatcher logs an error and returns Nothing when validation
' fails. Option Compare Text makes the string comparisons of addresses and workbook names
' case-insensitive.
Option Compare Text

Imports Excel = Microsoft.Office.Interop.Excel
Imports VelnoMex.AlgMatch
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class MatchOneCol_Form
    Inherits Component.MyForm

    Private Function CreateAlgMatcher(ByVal tarCond As Excel.Range, ByVal srcCond As Excel.Range,
                                      ByVal tarWrite As Excel.Range, ByVal srcWrite As Excel.Range) As AlgMatcher
        Dim algS As AlgMatcher = Nothing
        Try
            Dim SR As Excel.Range
            Dim TR As Excel.Range
            SR = GetExcellRange(srcCond, srcWrite)
            ' Intersecting with UsedRange trims whole-column selections to the rows that hold
            ' data; no overlap gives Nothing, which is reported below.
            If SR IsNot Nothing Then SR = SR.Application.Intersect(SR.Worksheet.UsedRange, SR)
            If SR Is Nothing Then
                Task.AddError(ResText.FormatArray(RS.PrecaseData_ParseError, "", srcCond.Worksheet.Parent.Name, srcCond.Worksheet.Name))
                Return Nothing
            End If
            TR = GetExcellRange(tarCond, tarWrite)
            If TR IsNot Nothing Then
                TR = TR.Application.Intersect(TR.Worksheet.UsedRange, TR)
            End If
            If TR Is Nothing Then
                Task.AddError(RS.PleaseSelectValidCell)
                Return Nothing
            End If

            ' Only tab index 2 passes the extra sheet list to the matcher.
            If tabSingleFind.SelectedIndex = 2 Then  '多表匹配
                algS = New AlgMatcher(TR, SR, 0.2, txtSheets2.GetSheets)
            Else
                algS = New AlgMatcher(TR, SR, 0.2)
            End If

            ' GetColIndex returning -1 is treated as the target condition column not being usable
            ' within TR.
            Dim srcColIndex As Integer = GetColIndex(tarCond, TR)
            If srcColIndex = -1 Then
                Task.AddError(RS.PleaseSelectValidCell)
                Return Nothing
            End If
            algS.WriteCond.Add(srcColIndex)
            ' Result and column-name lists both take the column letter of the write range's first
            ' cell.
            algS.WriteRlt.Add(RangeHelper.GetColName(tarWrite.Cells(1, 1)))
            algS.WriteColName.Add(RangeHelper.GetColName(tarWrite.Cells(1, 1)))

            algS.SrcCond.Add(GetColIndex(srcCond, SR))
            algS.SrcWrite.Add(GetColIndex(srcWrite, SR))

            ' The lists must pair one-to-one: each target condition with a source condition
            ' column, each result column with a source write column.
            If algS.WriteCond.Count = 0 Or algS.WriteRlt.Count = 0 Or algS.SrcCond.Count = 0 Or algS.SrcWrite.Count = 0 Then
                Task.AddError(RS.CondAndRltNumNotMatch)
                Return Nothing
            End If
            If algS.WriteCond.Count <> algS.SrcCond.Count Then
                Task.AddError(ResText.FormatArray(RS.NumNot0Equal, "", algS.WriteCond.Count, algS.SrcCond.Count))
                Return Nothing
            End If
            If algS.WriteRlt.Count <> algS.SrcWrite.Count Then
                Task.AddError(ResText.FormatArray(RS.NumNot0Equal, "", algS.WriteRlt.Count, algS.SrcWrite.Count))
                Return Nothing
            End If
        Catch ex As Exception
            Task.AddError(ResText.FormatArray(RS.Msg1, "", ex.Message))
        End Try
        Return algS
    End Function
    Private Sub SingleTestM(ByVal tarCond As Excel.Range, ByVal srcCond As Excel.Range, ByVal tarWrite As Excel.Range, ByVal srcWrite As Excel.Range, ByVal moduleName As String)
        Dim isBackup As Boolean = True
        Dim matchI As AlgMatcher = Nothing
        Try
            ' The second argument is true only when the source condition range has more cells than
            ' GLB.WaitShowMinCount.
            Task.Start(AppFastType.fast, CLng(srcCond.CountLarge) > GLB.WaitShowMinCount, True)

            Dim atarWrites As New List(Of Excel.Range)
            ' The address is taken once so the same cells can be located on every other chosen
            ' sheet.
            Dim atarWrite_addr As String = tarWrite.Address()
            atarWrites.Add(tarWrite)
            If (tabSingleFind.SelectedIndex = 0 And ckSheets.Checked) OrElse tabSingleFind.SelectedIndex = 1 Then
                Dim Sheets As List(Of Excel.Worksheet)
                If tabSingleFind.SelectedIndex = 0 Then
                    Sheets = txtSheets.GetSheets
                Else
                    Sheets = txtSheets1.GetSheets
                End If
                Dim wb As String = tarWrite.Worksheet.Parent.Name
                For Each sheet In Sheets
                    Dim _writeRange = sheet.Range(atarWrite_addr)
                    ' External addresses include workbook and sheet, so the same address on
                    ' another sheet is kept, while a sheet chosen twice, or the starting sheet
                    ' again, is skipped.
                    If _writeRange Is Nothing OrElse atarWrites.Exists(Function(r) r.Address(, , Excel.XlReferenceStyle.xlA1, True) = _writeRange.Address(, , Excel.XlReferenceStyle.xlA1, True)) Then Continue For  '过滤重复目标区域。
                    atarWrites.Add(_writeRange)
                    ' Backup is turned off as soon as any target sheet lies in another workbook.
                    If sheet.Parent.Name <> wb Then isBackup = False
                Next
            End If

            For Each tarWrite In atarWrites
                If Task.IsCancel Then Return
                If tabSingleFind.SelectedIndex = 0 Then
                    If ckSheets.Checked OrElse tabSingleFind.SelectedIndex = 1 Then
                        ' On tab 0 all three ranges move to the current sheet, so each sheet is
                        ' matched against its own data.
                        tarCond = tarWrite.Worksheet.Range(tarCond.Address)
                        srcCond = tarWrite.Worksheet.Range(srcCond.Address)
                        srcWrite = tarWrite.Worksheet.Range(srcWrite.Address)
                    End If
                ElseIf tabSingleFind.SelectedIndex = 1 Then
                    ' On tab 1 only the target condition moves; the source ranges stay on their
                    ' original sheet.
                    tarCond = tarWrite.Worksheet.Range(tarCond.Address)
                    If ckAllData.Checked Then
                        ' Extends the write range to the last used row; e.g. used range starting
                        ' at row 1 with 100 rows and a write range at row 5 gives 100 + 1 - 5 = 96
                        ' rows, ending at row 100.
                        tarWrite = tarWrite.Resize(tarWrite.Worksheet.UsedRange.Rows.Count + tarWrite.Worksheet.UsedRange.Row - tarWrite.Row, tarWrite.Columns.Count)
                    End If
                End If

                matchI = CreateAlgMatcher(tarCond, srcCond, tarWrite, srcWrite)
                If matchI Is Nothing Then
                    ' Errors were already logged, so only this sheet is skipped.
                    Continue For
                End If

                Dim compremode As MatchCompreMode = MatchCompreMode.Complete
                Dim res As List(Of List(Of Object)) = matchI.DoMatchSingle(compremode)
                If Task.IsCancel() Then
                    Return
                End If
                ' An empty result ends the whole loop, leaving the remaining sheets unprocessed.
                If res.Count <= 0 Then
                    Return
                End If

                If isBackup Then Backup.Backup_Rng(tarWrite)
                tarWrite.Cells(1, 1).Value = ""
                '写回结果
                Dim ws As Excel.Worksheet = matchI.TarWrt.Worksheet
                Dim startRow As Integer = matchI.TarWrt.Row
                ' Each result list is indexed from 0 for every row; e.g. TarWrt starting at row 3
                ' with 4 rows writes rows 3 to 6 from items 0 to 3.
                Dim maxRow As Integer = matchI.TarWrt.Rows.Count

                For iter1 As Integer = 0 To matchI.WriteRlt.Count - 1
                    Dim col As String = matchI.WriteRlt(iter1)
                    Dim l As List(Of Object) = res(iter1)
                    For iter3 As Integer = 1 To maxRow
                        ws.Range(col & (startRow + iter3 - 1)).Value = l(iter3 - 1)
                    Next
                Next
                ' The backup is committed per sheet, after that sheet's results are written.
                If isBackup Then Backup.Backup_DoOK(moduleName)
            Next
        Catch ex As Exception
            Task.AddError(ResText.FormatArray(RS.Msg1, "", ex.Message))
        End Try

    End Sub

End Class
End Namespace
