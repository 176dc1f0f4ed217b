' Runs the form's multi-sheet column match: it validates the chosen target sheets and the rule
' list lstSelSrc_One, builds one AlgMatchCols per target data area from two lists of column pairs,
' and feeds it the data area of each source sheet. CheckCols_WriteResult then writes the results,
' deciding only how several matches for one cell are laid out. btnMultiOk_Click controls the Task
' lifecycle (Prepare, Start, warnings, errors, report) and the optional backup. Option Compare
' Text makes every string = comparison here case-insensitive, including the rule-kind and mode
' checks; the IndexOf calls are not affected by it.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports Newtonsoft.Json
Imports VelnoMex.AlgMatch
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class MatchColsAdv_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Validates everything before Task.Start, so any failed check exits without backup or changes.
    ''' It then matches each kept target range and writes its results in turn.
    ''' </summary>
    Private Sub btnMultiOk_Click(sender As Object, e As EventArgs) Handles btnMultiOk.Click
        '列匹配的结果默认是按行存放的，多行存储就会导致每个项目的内容放在不同行，这样的排列格式不理想
        Dim curSheets As List(Of Excel.Worksheet) = Me.txtCurSheets.GetSelectedAllWorkSheets()
        ' The same id is passed to Task.Prepare and, at the end, to Backup.Backup_DoOK, tying the
        ' backup to this run.
        Dim Backupid As String = AutoIncreaseModule.GetNo()

        If Not Task.Prepare(Backupid, Me, TabPage1.Text, "") Then Exit Sub
        If curSheets.Count <= 0 Then
            Task.ShowError(AutoIncreaseModule.ResString("err006"), MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        Dim needbackup As Boolean = True
        Dim curwb As Excel.Workbook = Nothing
        Dim TotalRowCount As Integer = 0
        Dim listReadRng As New List(Of Excel.Range)

        For Each ws As Excel.Worksheet In curSheets
            Dim rng As Excel.Range = ws.UsedRange
            ' A positive CheckIsMatch on a sheet's first cell stops the whole run, not just that
            ' sheet, and shows CheckXl.CheckMsg.
            If CheckXl.CheckIsMatch(ws.Cells(1, 1), CheckCond.NonEmpty, CheckCond.NoDiv) Then
                Task.ShowError(CheckXl.CheckMsg, MsgBoxStyle.OkOnly, "")
                Exit Sub
            End If
            ' Sheets whose used range has no non-blank cells get a warning and are skipped, so
            ' they neither set curwb nor add rows.
            If rng Is Nothing OrElse GLB.xlApp.WorksheetFunction.CountA(rng) <= 0 Then
                Task.AddWarning(ResText.FormatArray(AutoIncreaseModule.ResString("msg001"), "", ws.Name), "", ws.Parent.Name)
                Continue For
            End If
            ' curwb is the workbook of the first non-empty sheet, and every later kept sheet is
            ' compared against it.
            If curwb Is Nothing Then curwb = ws.Parent
            If rng.Rows.Count <= 1 Then
                Task.AddWarning(ResText.FormatArray(AutoIncreaseModule.ResString("msg002"), "", ws.Name), "", ws.Parent.Name)
                Continue For
            End If
            listReadRng.Add(rng)
            TotalRowCount += rng.Rows.Count
            ' AndAlso keeps needbackup False once any kept sheet lies in another workbook, so the
            ' backup is made only when all kept sheets share curwb.
            needbackup = needbackup AndAlso ws.Parent.FullName = curwb.FullName
        Next

        If listReadRng.Count <= 0 Then
            Task.ShowError(AutoIncreaseModule.ResString("err007"), MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If
        If lstSelSrc_One.Count = 0 Then
            Task.ShowError(AutoIncreaseModule.ResString("err008"), MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        ' Both rule kinds must be present. Each entry's element 0 names its kind, and the pair
        ' lists built later are split on the same two values.
        Dim HasBlack As Boolean = False
        Dim HasWhite As Boolean = False
        For a As Integer = 0 To lstSelSrc_One.Count - 1
            If lstSelSrc_One(a)(0) = AutoIncreaseModule.ResString("cell255") Then HasBlack = True
            If lstSelSrc_One(a)(0) = AutoIncreaseModule.ResString("cell256") Then HasWhite = True
        Next
        If Not HasWhite Then
            Task.ShowError(AutoIncreaseModule.ResString("err009"), MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If
        If Not HasBlack Then
            Task.ShowError(AutoIncreaseModule.ResString("err010"), MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If

        Dim listCheckWsSrc As List(Of Excel.Worksheet) = Me.txtSrcSheets.GetSelectedAllWorkSheets()
        ' Complete is the fallback when the combo text contains none of the four mode words; the
        ' first word found wins.
        Dim matchmode As MatchCompreMode = MatchCompreMode.Complete
        If cmbMode1.Text.IndexOf(AutoIncreaseModule.ResString("word036")) >= 0 Then
            matchmode = MatchCompreMode.Mohu
        ElseIf cmbMode1.Text.IndexOf(AutoIncreaseModule.ResString("word037")) >= 0 Then
            matchmode = MatchCompreMode.Shorter
        ElseIf cmbMode1.Text.IndexOf(AutoIncreaseModule.ResString("word038")) >= 0 Then
            matchmode = MatchCompreMode.Complete
        ElseIf cmbMode1.Text.IndexOf(AutoIncreaseModule.ResString("word039")) >= 0 Then
            matchmode = MatchCompreMode.Contain
        End If

        Try
            Task.Start(AppFastType.Fast, TotalRowCount)
            ' Exits on cancel inside this Try return before the prompt, Backup_DoOK and report at
            ' the end of the method.
            If needbackup Then Backup.Backup_File(curwb)
            For Each rng1 As Excel.Range In listReadRng
                Dim ws As Excel.Worksheet = rng1.Worksheet
                ' rngRes skips the first nbCurWs1 rows of the used range. For example, nbCurWs1 =
                ' 1 and a 10-row used range give rows 2 to 10 of that range, with all of its
                ' columns.
                Dim rngRes As Excel.Range = ws.Range(rng1.Cells(nbCurWs1.Value + 1, 1), rng1.Cells(rng1.Rows.Count, rng1.Columns.Count))
                If rng1 Is Nothing Then Continue For
                If Task.IsCancel Then Exit Sub
                Dim ACM1 As AlgMatchCols = Nothing
                Dim listPair1 As New List(Of String())
                Dim listPair2 As New List(Of String())
                ' The sSetCor_One setting chooses between two ways of filling listPair1 and
                ' listPair2: parsing the stored rules directly, or resolving them against header
                ' rows.
                If sSetCor_One = AutoIncreaseModule.ResString("cell311") Then
                    For a As Integer = 0 To lstSelSrc_One.Count - 1
                        If Task.IsCancel Then Exit Sub
                        ' Elements 1 and 2 of each rule are JSON string arrays describing the
                        ' source and target columns.
                        Dim lst1 As List(Of String) = JsonConvert.DeserializeObject(Of List(Of String))(lstSelSrc_One(a)(1).ToString)
                        Dim src1 As String = String.Empty
                        For b As Integer = 0 To lst1.Count - 1
                            ' Keeps the characters from index 1 up to, but not including, the
                            ' first cell257 marker, then appends the cell258 separator. If the
                            ' marker is missing, IndexOf gives -1 and Substring throws, ending the
                            ' run through the Catch below.
                            src1 += lst1(b).Substring(1, lst1(b).IndexOf(AutoIncreaseModule.ResString("cell257")) - 1) + AutoIncreaseModule.ResString("cell258")
                        Next
                        ' Drops the final character, which is the trailing separator when cell258
                        ' is one character long. An empty list leaves src1 empty, and the length
                        ' of -1 throws.
                        src1 = src1.Substring(0, src1.Length - 1)

                        Dim lst2 As List(Of String) = JsonConvert.DeserializeObject(Of List(Of String))(lstSelSrc_One(a)(2).ToString)
                        Dim tgt1 As String = String.Empty
                        For b As Integer = 0 To lst2.Count - 1
                            tgt1 += lst2(b).Substring(1, lst2(b).IndexOf(AutoIncreaseModule.ResString("cell257")) - 1) + AutoIncreaseModule.ResString("cell258")
                        Next
                        tgt1 = tgt1.Substring(0, tgt1.Length - 1)
                        If lstSelSrc_One(a)(0) = AutoIncreaseModule.ResString("cell255") Then
                            listPair1.Add({src1, tgt1})
                        ElseIf lstSelSrc_One(a)(0) = AutoIncreaseModule.ResString("cell256") Then
                            listPair2.Add({src1, tgt1})
                        End If
                    Next
                    ' Each target range gets its own AlgMatchCols, which accumulates matches from
                    ' every source sheet before its result is written.
                    ACM1 = New AlgMatchCols(rngRes, listPair1, listPair2)
                    For Each wsf As Excel.Worksheet In listCheckWsSrc
                        If Task.IsCancel Then Exit Sub
                        Dim rngUsed1 As Excel.Range = wsf.UsedRange
                        ' The source data area skips nbDataSrc1 header rows of the source sheet's
                        ' used range, in the same way rngRes skips nbCurWs1.
                        Dim rngRead As Excel.Range = wsf.Range(rngUsed1.Cells(nbDataSrc1.Value + 1, 1), rngUsed1.Cells(rngUsed1.Rows.Count, rngUsed1.Columns.Count))
                        ACM1.FindInReadRng(rngRead, matchmode)
                    Next
                ElseIf sSetCor_One = AutoIncreaseModule.ResString("cell312") Then
                    ' The target header is the single row nbCurWs1 of the used range.
                    ' SingleArea2SearchRepl receives it together with both pair lists and the
                    ' rules before the matcher is built.
                    Dim rngHead1 As Excel.Range = ws.Range(rng1.Cells(nbCurWs1.Value, 1), rng1.Cells(nbCurWs1.Value, rng1.Columns.Count))
                    SingleArea2SearchRepl(rngHead1, listPair1, listPair2, lstSelSrc_One)
                    ACM1 = New AlgMatchCols(rngRes, listPair1, listPair2)
                    For Each wsf As Excel.Worksheet In listCheckWsSrc
                        If Task.IsCancel Then Exit Sub
                        Dim rngUsed1 As Excel.Range = wsf.UsedRange
                        Dim rngRead As Excel.Range = wsf.Range(rngUsed1.Cells(nbDataSrc1.Value + 1, 1), rngUsed1.Cells(rngUsed1.Rows.Count, rngUsed1.Columns.Count))
                        Dim rngHead2 As Excel.Range = wsf.Range(rngUsed1.Cells(nbDataSrc1.Value, 1), rngUsed1.Cells(nbDataSrc1.Value, rngUsed1.Columns.Count))
                        ' Runs once per source sheet with that sheet's header row, before
                        ' FindInReadRng reads its data.
                        SingleAreasBatchSearchRepl(rngHead2, rngHead1, listPair1, listPair2, lstSelSrc_One)
                        ACM1.FindInReadRng(rngRead, matchmode)
                    Next
                End If
                ' Writes the results for this target range before the loop moves to the next one.
                CheckCols_WriteResult(rngRes, ACM1)
            Next
        Catch ex As Exception
            ' Any exception ends processing of the remaining ranges and becomes one Task error.
            ' The prompt, backup completion and report below still run.
            Task.AddError(ResText.FormatArray(AutoIncreaseModule.ResString("err011"), "", ex.Message))
        End Try
        ' The counts are all selected sheets, including skipped ones, and the rows of the kept
        ' used ranges, header rows included.
        Task.Prompt = ResText.FormatArray(AutoIncreaseModule.ResString("msg003"), "", curSheets.Count, TotalRowCount)
        If needbackup Then Backup.Backup_DoOK(Backupid)
        Task.ShowReport()

    End Sub

    ''' <summary>
    ''' Chooses the layout for matched values. Linked output, single-result mode and direction index
    ''' 2 all write GetRltData in one block; index 0 spreads extra matches to the right, and index 1
    ''' inserts rows and stacks them downward.
    ''' </summary>
    Private Sub CheckCols_WriteResult(ByVal datatgt As Excel.Range, ByVal ACM As AlgMatchCols)
        '没有匹配上的项目，默认是要输出为空白的
        '多个匹配的项目，在同一行的不同的单元格里

        If ckResultLink1.Checked Then
            SingleAreaDatar.WriteOuterData(datatgt, ACM.GetRltData(ckResultLink1.Checked, ckMulRlt1.Checked), Nothing, Nothing)
            Exit Sub
        End If

        If Not ckMulRlt1.Checked Then
            SingleAreaDatar.WriteOuterData(datatgt, ACM.GetRltData(ckResultLink1.Checked, ckMulRlt1.Checked), Nothing, Nothing)
            Exit Sub
        End If
        If cmbMulDir1.SelectedIndex = 2 Then
            SingleAreaDatar.WriteOuterData(datatgt, ACM.GetRltData(ckResultLink1.Checked, ckMulRlt1.Checked), Nothing, Nothing)
        ElseIf cmbMulDir1.SelectedIndex = 0 Then
            '行相同，向右放置，同一行的不同列
            Dim orgdata1(,) As Object = ACM.GetRltObj()
            ' GetRltObj is read as a 1-based 2-D array, and its cell indices line up with
            ' datatgt.Cells(r2, c2).
            For r2 As Integer = 1 To UBound(orgdata1, 1)
                For c2 As Integer = 1 To UBound(orgdata1, 2)
                    If orgdata1(r2, c2) Is Nothing Then Continue For
                    ' Only cells holding a non-empty List(Of Object()) are expanded. Element 0 of
                    ' each match array is the value written; Count and indexing are late-bound.
                    If orgdata1(r2, c2).GetType = GetType(List(Of Object())) AndAlso orgdata1(r2, c2).Count > 0 Then
                        Dim onecellmat As Object(,) = New Object(0, CInt(orgdata1(r2, c2).Count - 1)) {}
                        For i3 As Integer = 0 To orgdata1(r2, c2).Count - 1
                            onecellmat(0, i3) = orgdata1(r2, c2)(i3)(0)
                            If i3 = 0 Then
                                datatgt.Cells(r2, c2).Value = onecellmat(0, i3)
                            Else
                                ' The k-th extra match goes k blocks of GetWriteColCount columns
                                ' to the right. For example, a block width of 3 and three matches
                                ' at column 2 fill columns 2, 5 and 8.
                                datatgt.Cells(r2, c2 + ACM.GetWriteColCount() * i3).Value = onecellmat(0, i3)
                            End If
                        Next
                    End If
                Next
            Next
        ElseIf cmbMulDir1.SelectedIndex = 1 Then
            '列相同，向下放置，同一列的不同行
            Dim orgdata1(,) As Object = ACM.GetRltObj()
            Dim RowBiasAccu As Integer = 0
            ' Rows are handled bottom to top, so rows inserted below r2 never shift the rows above
            ' that are still to be processed.
            For r2 As Integer = UBound(orgdata1, 1) To 1 Step -1
                RowBiasAccu = 0
                ' RowBiasAccu counts rows already inserted for this row, so the row grows by the
                ' largest match count minus one across its columns. For example, 3 matches in
                ' column 3 insert 2 rows, and 2 matches in column 2 then insert none.
                For c2 As Integer = UBound(orgdata1, 2) To 1 Step -1
                    If orgdata1(r2, c2) Is Nothing Then Continue For
                    If orgdata1(r2, c2).GetType = GetType(List(Of Object())) AndAlso orgdata1(r2, c2).Count > 0 Then
                        Dim onecellmat As Object(,) = New Object(CInt(orgdata1(r2, c2).Count - 1), 0) {}
                        For i3 As Integer = 0 To orgdata1(r2, c2).Count - 1
                            onecellmat(i3, 0) = orgdata1(r2, c2)(i3)(0)
                            If i3 <= 0 Then
                            ElseIf RowBiasAccu < orgdata1(r2, c2).Count - 1 Then
                                ' Inserts an entire sheet row directly below row r2, taking its
                                ' format from above, which shifts everything beneath it on the
                                ' sheet.
                                CType(datatgt.Cells(r2, c2), Excel.Range).Offset(1, 0).EntireRow.Insert(Excel.XlInsertShiftDirection.xlShiftDown, Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                                RowBiasAccu += 1
                            End If
                        Next
                        ' Several matches are written as a one-column block starting at the cell.
                        ' A single match is assigned directly.
                        If orgdata1(r2, c2).Count > 1 Then
                            SingleAreaDatar.WriteOuterData(datatgt.Cells(r2, c2), onecellmat, Nothing, Nothing)
                        Else
                            datatgt.Cells(r2, c2).Value = onecellmat(0, 0)
                        End If
                    End If
                Next
            Next
        End If

    End Sub


End Class
End Namespace
