' Runs the batch tab's column matching over several selected worksheets. BatchRun checks each
' sheet and cuts out a key range and a data range below two configurable header rows. It then
' checks that the saved settings hold at least one search entry and one replace entry. For each
' sheet it builds search and replace column lists, hands them to AlgMatchCols and lets
' WriteDataAdv write the result. The two helper subs turn saved header texts into comma-separated
' column letters by matching them against a header row, and Option Compare Text makes string =
' comparisons here, such as the mode and workbook-name checks, ignore case.
Option Compare Text
Imports VelnoMex.AlgMatch
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Master
Imports VelnoMex.Utils
Imports Newtonsoft.Json
Imports Excel = Microsoft.Office.Interop.Excel
Imports Task = VelnoMex.Component.Task
Namespace VelnoMex
Partial Public Class MatchColsAdv_Form
    Inherits Component.MyForm
    '获取替换列及其条件
    Private Sub SingleArea2SearchRepl(descA As Excel.Range, ByRef srcSearch As List(Of String()), ByRef srcRepl As List(Of String()), mColLst As List(Of Object()))
        ' Both output lists are emptied first, so after the call they hold only what this call
        ' found.
        srcSearch.Clear()
        srcRepl.Clear()

        Dim reader As New SingleAreaDatar
        reader.Read(descA, False)
        Dim dataA = reader.data
        ' Example: if descA starts in column C, the offset is 2, so a header match at array column
        ' 2 becomes sheet column 4, written as "D".
        Dim descColOffset As Integer = descA.Column - 1  '作用：数组的列号从1开始，不包括range的0列

        For idx = 0 To mColLst.Count - 1
            Dim srcCols As List(Of String) = JsonConvert.DeserializeObject(Of List(Of String))(mColLst.Item(idx)(2))
            Dim descCols As New List(Of Integer)
            ' Only row 1 of the read array is scanned, so descA is meant to be a single header
            ' row. Empty header cells are skipped, and List.Contains compares exactly, unaffected
            ' by Option Compare Text.
            For c = 1 To UBound(dataA, 2)
                If dataA(1, c) Is Nothing Then Continue For
                If srcCols.Contains(dataA(1, c).ToString) Then descCols.Add(c)
            Next
            ' A setting whose header texts match no column adds nothing to either list.
            If descCols.Count > 0 Then
                Dim descStr As String = String.Empty
                For c As Integer = 0 To descCols.Count - 1
                    descStr &= RangeHelper.IntToLetter(descCols.Item(c) + descColOffset) & ","
                Next
                ' Cuts the trailing comma; descCols is not empty here, so the string has at least
                ' one letter.
                descStr = descStr.Substring(0, descStr.Length - 1)
                If mColLst.Item(idx)(0) = EnumModeCate.Search Then
                    ' In this variant the key part is always the fixed letter "A"; only the data
                    ' columns come from the header row.
                    srcSearch.Add({"A", descStr})
                ElseIf mColLst.Item(idx)(0) = EnumModeCate.Replace Then
                    srcRepl.Add({"A", descStr})
                End If
            End If
        Next
    End Sub
    '获取替换列及其条件
    Private Sub SingleAreasBatchSearchRepl(keyRng As Excel.Range, descRng As Excel.Range, ByRef srcSearch As List(Of String()), ByRef srcRepl As List(Of String()), mColLst As List(Of Object()))
        ' Same output contract as SingleArea2SearchRepl, but the key columns are looked up in
        ' keyRng's header row instead of being fixed.
        srcSearch.Clear()
        srcRepl.Clear()

        Dim reader As New SingleAreaDatar
        reader.Read(keyRng, False)
        Dim dataA = reader.data
        Dim keyColOffset As Integer = keyRng.Column - 1  '作用：数组的列号从1开始，不包括range的0列

        reader = New SingleAreaDatar
        reader.Read(descRng, False)
        Dim dataB = reader.data
        Dim descColOffset As Integer = descRng.Column - 1  '作用：数组的列号从1开始，不包括range的0列

        For idx = 0 To mColLst.Count - 1
            Dim keyCols As List(Of String) = JsonConvert.DeserializeObject(Of List(Of String))(mColLst.Item(idx)(1))
            Dim srcCols As List(Of String) = JsonConvert.DeserializeObject(Of List(Of String))(mColLst.Item(idx)(2))

            Dim keyCols2 As New List(Of Integer)
            ' Element 1 of each setting lists key header texts, matched against row 1 of keyRng;
            ' element 2 lists data header texts, matched against row 1 of descRng.
            For r = 1 To UBound(dataA, 2)
                If dataA(1, r) IsNot Nothing Then
                    If keyCols.Contains(dataA(1, r).ToString) Then keyCols2.Add(r)
                End If
            Next

            Dim descCols2 As New List(Of Integer)
            For c = 1 To UBound(dataB, 2)
                If dataB(1, c) IsNot Nothing Then
                    If srcCols.Contains(dataB(1, c).ToString) Then descCols2.Add(c)
                End If
            Next

            ' A pair is added only when both sides found at least one column, so a setting
            ' matching on one side alone is dropped.
            If descCols2.Count > 0 AndAlso keyCols2.Count > 0 Then
                Dim keyStr As String = String.Empty
                For c As Integer = 0 To keyCols2.Count - 1
                    keyStr &= RangeHelper.IntToLetter(keyCols2.Item(c) + keyColOffset) & ","
                Next
                keyStr = keyStr.Substring(0, keyStr.Length - 1)

                Dim descStr As String = String.Empty
                For c As Integer = 0 To descCols2.Count - 1
                    descStr &= RangeHelper.IntToLetter(descCols2.Item(c) + descColOffset) & ","
                Next
                descStr = descStr.Substring(0, descStr.Length - 1)

                If mColLst.Item(idx)(0) = EnumModeCate.Search Then
                    srcSearch.Add({keyStr, descStr})
                ElseIf mColLst.Item(idx)(0) = EnumModeCate.Replace Then
                    srcRepl.Add({keyStr, descStr})
                End If
            End If
        Next
    End Sub
    '批量运行
    Private Sub BatchRun(sender As Object, e As EventArgs) Handles btnBatchOk.Click
        ' Sums the data rows of every accepted sheet; it sizes the progress bar and appears in the
        ' final prompt.
        Dim numFinds As Integer = 0

        Dim wss As List(Of Excel.Worksheet) = txtBatchSheets.GetSelectedAllWorkSheets
        Dim opr As String = EnumText.STR_OPR_BATCH
        ' Stays True only while every accepted sheet comes from the same workbook as the first
        ' one; it gates the backup and its confirmation.
        Dim statSheets As Boolean = True

        Dim ws As Excel.Worksheet
        '判断读取多工作表时，是否是同一工作薄的内容。
        Dim srcWb As Excel.Workbook = Nothing


        Dim keyRng As Excel.Range
        Dim descRng As Excel.Range
        Dim usg As Excel.Range
        Dim txtKeyRngs As New List(Of Excel.Range)
        Dim txtDescRngs As New List(Of Excel.Range)

        ' Both spinner values pass through Int16, so a value above 32767 throws before the task is
        ' prepared.
        Dim wsIdx1 As Integer = Convert.ToInt16(nbDataSrc2.Value)
        Dim wsIdx2 As Integer = Convert.ToInt16(nbCurWs2.Value)

        If Not Task.Prepare(opr, Me, TabPage1.Text, "") Then Exit Sub

        For Each ws In wss

            usg = ws.UsedRange

            '如果左上角sheet名称满足
            If CheckXl.CheckIsMatch(ws.Cells(1, 1), {CheckCond.SheetName, CheckCond.NotMatch}) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            ' Sheets with no non-blank cells are skipped with a warning instead of stopping the
            ' batch.
            If usg Is Nothing OrElse GLB.xlApp.WorksheetFunction.CountA(usg) <= 0 Then
                Task.AddWarning(ResText.FormatArray(Lang.SheetIsEmpty, "", ws.Name), "", ws.Parent.Name)
                Continue For
            End If

            ' The data must start below header row wsIdx2. Example: with wsIdx2 = 2 a used range
            ' of 2 rows has no data and is skipped, while one of 3 rows gives a single data row.
            If usg.Rows.Count <= wsIdx2 Then
                Task.AddWarning(ResText.FormatArray(Lang.SheetLineIsSmall, "", ws.Name), "", ws.Parent.Name)
                Continue For
            End If
            ' Cells indexes are relative to the used range, not the sheet. Example: a used range
            ' starting at sheet row 3 with wsIdx2 = 1 makes the data start at sheet row 5.
            descRng = ws.Range(usg.Cells(wsIdx2 + 1, 1), usg.Cells(usg.Rows.Count, usg.Columns.Count))
            keyRng = ws.Range(usg.Cells(wsIdx1 + 1, 1), usg.Cells(usg.Rows.Count, usg.Columns.Count))

            If srcWb Is Nothing Then srcWb = ws.Parent

            txtKeyRngs.Add(keyRng)
            txtDescRngs.Add(descRng)

            numFinds += descRng.Rows.Count
            ' FullName compares full paths, so two open workbooks with the same file name in
            ' different folders still count as different.
            statSheets = statSheets AndAlso ws.Parent.FullName = srcWb.FullName
        Next

        ' Every selected sheet was skipped, so there is nothing to process.
        If txtDescRngs.Count <= 0 Then
            Task.ShowError(ErrorMsg, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If lstSelSrc_Much.Count = 0 Then
            Task.ShowError(Lang.BatchNotSettingFinish, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim hasSearch As Boolean = False
        Dim hasReplace As Boolean = False
        ' The saved settings need both categories because AlgMatchCols receives a search list and
        ' a replace list.
        For Each item In lstSelSrc_Much
            If item(0) = EnumModeCate.Search Then hasSearch = True
            If item(0) = EnumModeCate.Replace Then hasReplace = True
        Next
        If Not hasReplace Then
            Task.ShowError(Lang.NeedAtLeastOneReplace, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        If Not hasSearch Then
            Task.ShowError(Lang.NeedAtLeastOneSearch, MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        Dim mode As AlgMatch.MatchCompreMode
        mode = AlgMatch.MatchCompreMode.Complete
        ' The checks run in this order and the first resource text found in the combo text wins;
        ' if none is found, Complete stays as the default.
        If Not (cmbMode2.Text.IndexOf(RES_MODI_MOHU) < 0) Then '//启用模糊匹配时
            mode = AlgMatch.MatchCompreMode.Mohu
        ElseIf Not (cmbMode2.Text.IndexOf(RES_MODI_MOHUSHORT) < 0) Then
            mode = AlgMatch.MatchCompreMode.Shorter
        ElseIf Not (cmbMode2.Text.IndexOf(RES_MODI_COMPLETE) < 0) Then
            mode = AlgMatch.MatchCompreMode.Complete
        ElseIf Not (cmbMode2.Text.IndexOf(RES_MODI_CONTAIN) < 0) Then
            mode = AlgMatch.MatchCompreMode.Contain
        End If

        Try
            Task.Start(AppFastType.Media, numFinds)
            ' A backup is taken only when all sheets share one workbook, and Backup_DoOK below is
            ' called under the same condition.
            If statSheets Then Backup.Backup_File(srcWb)

            For keyIdx = 0 To txtDescRngs.Count - 1
                ' Cancelling leaves the sub at once, so the prompt and report below are not
                ' reached for a cancelled run.
                If Task.IsCancel Then Exit Sub
                keyRng = txtKeyRngs.Item(keyIdx)
                descRng = txtDescRngs.Item(keyIdx)
                If descRng Is Nothing Then Continue For
                ws = descRng.Worksheet

                Dim amc As AlgMatchCols = Nothing
                ' The column setup chosen on the form decides how each saved setting becomes
                ' column letters.
                If sSetCor_Much = RES_MODI_SINGLEBOOK Then
                    Dim srcSearch As New List(Of String())
                    Dim srcRepl As New List(Of String())
                    For idx = 0 To lstSelSrc_Much.Count - 1
                        Dim clms1 As List(Of String) = JsonConvert.DeserializeObject(Of List(Of String))(lstSelSrc_Much.Item(idx)(1).ToString)
                        Dim keyStr As String = String.Empty
                        For c = 0 To clms1.Count - 1
                            ' Each stored column string keeps the characters from index 1 up to
                            ' just before COL_INDEX_SEP. For example, if the separator sits at
                            ' index 3, characters 1 and 2 are kept.
                            keyStr &= clms1.Item(c).Substring(1, clms1.Item(c).IndexOf(COL_INDEX_SEP) - 1) & ","
                        Next
                        keyStr = keyStr.Substring(0, keyStr.Length - 1)


                        Dim clms2 As List(Of String) = JsonConvert.DeserializeObject(Of List(Of String))(lstSelSrc_Much.Item(idx)(2).ToString)
                        Dim descStr As String = String.Empty
                        For c As Integer = 0 To clms2.Count - 1
                            descStr &= clms2.Item(c).Substring(1, clms2.Item(c).IndexOf(COL_INDEX_SEP) - 1) & ","
                        Next
                        descStr = descStr.Substring(0, descStr.Length - 1)

                        If lstSelSrc_Much.Item(idx)(0) = EnumModeCate.Search Then
                            srcSearch.Add({keyStr, descStr})
                        ElseIf lstSelSrc_Much.Item(idx)(0) = EnumModeCate.Replace Then
                            srcRepl.Add({keyStr, descStr})
                        End If
                    Next
                    amc = New AlgMatchCols(descRng, srcSearch, srcRepl)
                    amc.FindInReadRng(keyRng, mode)
                ElseIf sSetCor_Much = RES_MODI_MULTISHEETS Then
                    usg = ws.UsedRange
                    '获取替换列及其条件
                    Dim rngKey As Excel.Range = ws.Range(usg.Cells(nbCurWs2.Value, 1), usg.Cells(nbCurWs2.Value, usg.Columns.Count))
                    Dim rngFiles As Excel.Range = ws.Range(usg.Cells(nbDataSrc2.Value, 1), usg.Cells(nbDataSrc2.Value, usg.Columns.Count))

                    Dim srcSearch As New List(Of String())
                    Dim srcRepl As New List(Of String())
                    SingleArea2SearchRepl(rngKey, srcSearch, srcRepl, lstSelSrc_Much)
                    amc = New AlgMatchCols(descRng, srcSearch, srcRepl)

                    ' Fills the same two list objects again, pairing key columns found in the
                    ' rngFiles header with data columns found in the rngKey header.
                    SingleAreasBatchSearchRepl(rngFiles, rngKey, srcSearch, srcRepl, lstSelSrc_Much)
                    amc.FindInReadRng(keyRng, mode)
                End If
                ' Results are written sheet by sheet, right after each sheet is matched.
                WriteDataAdv(descRng, amc)
            Next
        Catch ex As Exception
            ' Any exception ends the remaining sheets, is recorded as a task error, and the report
            ' is still shown afterwards.
            Task.AddError(ResText.FormatArray(ExcelMsg.ErrorWithConstraint, "", ex.Message))
        End Try

        ' The prompt reports the number of selected sheets, including skipped ones, and the total
        ' number of data rows counted.
        Task.Prompt = ResText.FormatArray(Res.CostWarning, "", wss.Count, numFinds)

        If statSheets Then Backup.Backup_DoOK(opr)
        Task.ShowReport()

    End Sub
End Class
End Namespace
