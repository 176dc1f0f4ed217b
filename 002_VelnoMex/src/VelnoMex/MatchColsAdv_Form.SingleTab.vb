' Runs a column-matching job from a single-tab form. The click handler validates the current and
' source sheets, strips the configured header rows, collects condition and result columns from the
' dgvPre grid, and builds an AlgMatcher over the two ranges. Depending on ckMulRlt, control passes
' to WriteSingleResult, which writes one matched value per target row, or to WriteMultiResult,
' which writes every match joined in one cell, laid out to the right of the used columns, or as
' inserted rows. Both writers take the comparison mode from cmbMode's text and the target block
' from mAlgMatch.TarWrt, and they bracket their writes with a backup call and Backup_DoOK.
Option Compare Text

Imports VelnoMex.AlgMatch
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class MatchColsAdv_Form
    Inherits Component.MyForm

    Private Sub btnSingleOk_Click(sender As Object, e As EventArgs) Handles btnSingleOk.Click
        Try
            Dim tipstr = LangText.Text
            ' A False result ends the run before any sheet is read, but the Finally block still
            ' calls ShowReport.
            If Not Task.Prepare(tipstr, Me, TabPage1.Text, "") Then Return

            Dim srcRng = txtSrcWs.GetSheet.UsedRange
            If srcRng Is Nothing Then
                Task.ShowError(LangText.txtNoSrcData, MsgBoxStyle.OkOnly, MsgTitle)
                Return
            End If
            ' The source range is refused when CheckIsMatch reports the listed conditions, and
            ' CheckMsg carries the detail shown to the user.
            If CheckXl.CheckIsMatch(srcRng, CheckCond.HasPartArrayFormula, CheckCond.HasMergeCells) Then
                Task.ShowError(ResText.FormatArray(LangText.匹配对象中, ArrayMsgSeparator, CheckXl.CheckMsg), MsgBoxStyle.OkOnly, MsgTitle)
                Return
            End If

            Dim curRng = txtCurWs.GetSheet.UsedRange
            If curRng Is Nothing Then
                Task.ShowError(LangText.txtNoCurWs, MsgBoxStyle.OkOnly, MsgTitle)
                Return
            End If
            ' The current sheet is checked against a different set of conditions than the source.
            If CheckXl.CheckIsMatch(curRng, CheckCond.IsBlank, CheckCond.MoreOneHundredMillion) Then
                Task.ShowError(ResText.FormatArray(LangText.匹配对象中, ArrayMsgSeparator, CheckXl.CheckMsg), MsgBoxStyle.OkOnly, MsgTitle)
                Return
            End If

            ' nbCurWs and nbDataSrc give the number of header rows to skip. A sheet needs strictly
            ' more used rows than that, so 3 used rows with 3 header rows is refused as having no
            ' data.
            Dim curWsRow As Integer = nbCurWs.Value
            Dim srcRow As Integer = nbDataSrc.Value
            If curRng.Rows.Count <= curWsRow Or srcRng.Rows.Count <= srcRow Then
                Task.ShowError(LangText.txtNoData, MsgBoxStyle.OkOnly, MsgTitle)
                Return
            End If

            ' Re-anchors past the header rows. With 2 header rows and a 10-row UsedRange, the new
            ' range covers rows 3 to 10 of that UsedRange and keeps all its columns. Cells is
            ' relative to UsedRange, so this also holds when UsedRange does not start at row 1.
            If curWsRow > 0 Then
                curRng = curRng.Worksheet.Range(curRng.Cells(curWsRow + 1, 1), curRng.Cells(curRng.Rows.Count, curRng.Columns.Count))
            End If
            If srcRow > 0 Then
                srcRng = srcRng.Worksheet.Range(srcRng.Cells(srcRow + 1, 1), srcRng.Cells(srcRng.Rows.Count, srcRng.Columns.Count))
            End If
            If curRng Is Nothing Or srcRng Is Nothing Then
                Task.ShowError(LangText.txtNoDataRange, MsgBoxStyle.OkOnly, MsgTitle)
                Return
            End If

            ' A non-empty message means the grid settings are unusable and stops the run.
            Dim oCmdMsg = GetRltConditionPre(dgvPre)
            If oCmdMsg <> "" Then
                Task.ShowError(oCmdMsg, MsgBoxStyle.OkOnly, MsgTitle)
                Return
            End If

            ' Side 2 is used with the current sheet and side 1 with the source. The Boolean picks
            ' condition columns (False) or result columns (True). Every list except the current
            ' sheet's result columns passes through GetWriteColsHasCol against its range.
            Dim writeColCond = GetWriteColsHasCol(GetListColConditionPre(dgvPre, 2, False), curRng)
            Dim writeColRlt = GetListColConditionPre(dgvPre, 2, True)
            Dim writeColName = GetListColConditionSuf(dgvPre, 2, True)

            Dim srcColCond = GetWriteColsHasCol(GetListColConditionPre(dgvPre, 1, False), srcRng)
            Dim srcColWrt = GetWriteColsHasCol(GetListColConditionPre(dgvPre, 1, True), srcRng)

            ' All four lists must be non-empty, and the condition and result lists must match in
            ' count between the two sheets.
            If writeColCond.Count = 0 Or writeColRlt.Count = 0 Or srcColCond.Count = 0 Or srcColWrt.Count = 0 Then
                Task.ShowError(LangText.txtNoWriteCol, MsgBoxStyle.Information, MsgTitle)
                Return
            End If
            If writeColCond.Count <> srcColCond.Count Then
                Task.ShowError(ResText.FormatArray(LangText.txtColsNotMatch, CountMsgSeparator, writeColCond.Count, srcColCond.Count), MsgBoxStyle.Information, MsgTitle)
                Return
            End If
            If writeColRlt.Count <> srcColWrt.Count Then
                Task.ShowError(ResText.FormatArray(LangText.txtRltColsNotMatch, CountMsgSeparator, writeColRlt.Count, srcColWrt.Count), MsgBoxStyle.Information, MsgTitle)
                Return
            End If

            ' The second argument is True only when the current range has more rows than
            ' GLB.WaitShowMinCount.
            Task.Start(AppFastType.Fast, CLng(curRng.Rows.CountLarge) > GLB.WaitShowMinCount, True)

            ' The column lists are attached through the initializer, so they are set before either
            ' DoMatch call runs.
            Dim mAlgMatch = New AlgMatcher(curRng, srcRng, 0.2, Nothing) With {.WriteCond = writeColCond, .WriteRlt = writeColRlt, .WriteColName = writeColName, .SrcCond = srcColCond, .SrcWrite = srcColWrt}

            If ckMulRlt.Checked Then
                WriteMultiResult(mAlgMatch)
            Else
                WriteSingleResult(mAlgMatch)
            End If

        Catch ex As Exception
            Task.AddError(ex.ToString)
            Log.Err(Name + LogSeparator + ex.ToString)
        Finally
            Task.ShowReport()
        End Try
    End Sub

    ''' <summary>
    ''' rst holds one list per result column in WriteRlt order. Item j-1 of a list goes to row j of
    ''' the target block.
    ''' </summary>
    Private Sub WriteSingleResult(ByRef mAlgMatch As AlgMatcher)
        ' Complete is the default when none of the mode labels appears in cmbMode's text. The
        ' checks run in order, so the first label found wins.
        Dim compMode = MatchCompreMode.Complete
        If cmbMode.Text.IndexOf(LangText.txtCompareModeHulu) >= 0 Then
            compMode = MatchCompreMode.Mohu
        ElseIf cmbMode.Text.IndexOf(LangText.txtCompareModeShorter) >= 0 Then
            compMode = MatchCompreMode.Shorter
        ElseIf cmbMode.Text.IndexOf(LangText.文本_完整) >= 0 Then
            compMode = MatchCompreMode.Complete
        ElseIf cmbMode.Text.IndexOf(LangText.txtCompareModeContain) >= 0 Then
            compMode = MatchCompreMode.Contain
        End If

        Dim rst = mAlgMatch.DoMatchSingle(compMode)
        ' A cancelled match returns before anything is written or backed up.
        If Task.IsCancel Then Return

        ' WriteRlt items are column names that are joined to row numbers to build addresses.
        Dim rltws = mAlgMatch.TarWrt.Worksheet
        Dim rstRow = mAlgMatch.TarWrt.Row
        Dim rstcount = mAlgMatch.TarWrt.Rows.Count

        Dim formerName = mAlgMatch.WriteRlt.Item(0)
        Dim rstRng = rltws.Range(formerName + rstRow.ToString)
        ' Builds one range per result column. For example, column D with rstRow 5 and rstcount 3
        ' gives the range from D5 to D7.
        Dim areas As New List(Of Excel.Range)
        For Each rltcl In mAlgMatch.WriteRlt
            Dim sCellStr = rltcl + rstRow.ToString
            Dim eCellStr = rltcl + (rstRow + rstcount - 1).ToString
            Dim rng = rltws.Range(String.Concat(sCellStr, RangeSeparator, eCellStr))
            areas.Add(rng)
        Next

        Dim rangeDataArray As New MultiAreaDatar
        ' The buffer is rectangular over the union, so it also has columns lying between
        ' non-adjacent result columns.
        rangeDataArray.Read(RangeMergeHelper.UnionRange(areas), False, False)

        ' IsInSelection skips the gap columns, so IndexCount advances only on real result columns
        ' and stays aligned with rst. Values beyond the buffer's row count are dropped.
        Dim IndexCount As Integer = 0
        For i = 1 To rangeDataArray.cols
            If Not rangeDataArray.IsInSelection(1, i) Then Continue For
            Dim oneCol = rst.Item(IndexCount)
            For j = 1 To oneCol.Count
                If rangeDataArray.rows < j Then Exit For
                rangeDataArray.rectData(j, i) = oneCol.Item(j - 1)
            Next
            IndexCount += 1
        Next

        ' The write range is backed up before it is overwritten, and Backup_DoOK then closes that
        ' backup.
        Backup_Rng(rangeDataArray.GetWriteRange(rstRng))
        rangeDataArray.Write(rstRng, False)
        Backup_DoOK(BackupCaption)
    End Sub

    Private Sub WriteMultiResult(ByRef mAlgMatch As AlgMatcher)
        Dim compMode = MatchCompreMode.Complete
        If cmbMode.Text.IndexOf(LangText.txtCompareModeHulu) >= 0 Then
            compMode = MatchCompreMode.Mohu
        ElseIf cmbMode.Text.IndexOf(LangText.txtCompareModeShorter) >= 0 Then
            compMode = MatchCompreMode.Shorter
        ElseIf cmbMode.Text.IndexOf(LangText.文本_完整) >= 0 Then
            compMode = MatchCompreMode.Complete
        ElseIf cmbMode.Text.IndexOf(LangText.txtCompareModeContain) >= 0 Then
            compMode = MatchCompreMode.Contain
        End If

        ' In this method, index 2 joins all matches into one cell, 0 writes each row's matches to
        ' the right, and 1 inserts extra rows for the matches.
        Dim mulDir = cmbMulDir.SelectedIndex

        Dim cdts As List(Of DataTableEx) = New List(Of DataTableEx)
        ' The empty list created above is replaced by DoMatchMul's result, which holds one
        ' DataTableEx per target row.
        cdts = mAlgMatch.DoMatchMul(compMode)
        If Task.IsCancel Then Return

        Dim rltws = mAlgMatch.TarWrt.Worksheet
        Dim rstRow = mAlgMatch.TarWrt.Row
        Dim rstCount = mAlgMatch.TarWrt.Rows.Count

        ' rtdatas is declared with upper bounds rstCount and WriteRlt.Count, so index 0 in each
        ' dimension stays unused and the data begins at (1, 1).
        If mulDir = 2 Then
            Dim formerName = mAlgMatch.WriteRlt.Item(0)
            Dim rstRng = rltws.Range(formerName + rstRow.ToString)
            rstRng = rstRng.Resize(rstCount, mAlgMatch.WriteRlt.Count)
            Backup_Rng(rstRng)
            ' The block is formatted as text before the joined strings are written.
            rstRng.NumberFormat = TextNumberFormat
            Dim rtdatas(rstCount, mAlgMatch.WriteRlt.Count) As Object
            For i = 0 To mAlgMatch.WriteRlt.Count - 1
                For j = 1 To rstCount
                    If Task.IsCancel Then Return
                    Dim dt = cdts(j - 1)
                    Dim str As String = Nothing
                    Dim lst As List(Of Object) = dt.GetOneColValueList(i)
                    ' A row with no matches leaves its cell value as Nothing, not an empty string.
                    If lst.Count > 0 Then
                        str = String.Join(JoinSeparator, lst)
                    End If
                    rtdatas(j, i + 1) = str
                Next
            Next
            SingleAreaDatar.WriteOuterData(rstRng, rtdatas, 1, False)
        ElseIf mulDir = 0 Then '横向
            ' Layouts 0 and 1 write outside the target block, so the whole sheet is backed up.
            Backup_Ws(rltws)
            Dim endcolname As String = ""
            ' Output starts two columns past the last used column. A UsedRange starting at column
            ' 1 with 5 columns gives column 7, which leaves column 6 blank.
            Dim cl As Excel.Range = rltws.Cells(1, rltws.UsedRange.Column + rltws.UsedRange.Columns.Count + 1)
            endcolname = RangeHelper.GetColName(cl)

            For r = 0 To mAlgMatch.WriteColName.Count - 1
                If Task.IsCancel Then Return
                Dim tcn = mAlgMatch.WriteColName.Item(r)
                ' Headers go on the row above the first data row, so they are skipped entirely
                ' when data starts on row 1.
                If rstRow < 2 Then Exit For
                Dim nxcn = rltws.Range(String.Concat(endcolname, rstRow - 1)).Offset(0, r)
                nxcn.Value = tcn
                nxcn.Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSkyBlue)
                nxcn = Nothing
            Next

            For i = rstCount To 1 Step -1
                If Task.IsCancel Then Return
                Dim res = cdts(i - 1)
                If res.Rows > 0 Then
                    ' Each row's match table is written starting at endcolname on that same row.
                    Dim rng = rltws.Range(String.Concat(endcolname, rstRow + i - 1))
                    res.WriteToRange_ResizeToOneRow(rng, TextNumberFormat)
                End If
            Next
        ElseIf mulDir = 1 Then
            Backup_Ws(rltws)
            Dim endcolname As String = ""
            Dim cl As Excel.Range = rltws.Cells(1, rltws.UsedRange.Column + rltws.UsedRange.Columns.Count + 1)
            endcolname = RangeHelper.GetColName(cl)

            For r = 0 To mAlgMatch.WriteColName.Count - 1
                If Task.IsCancel Then Return
                Dim tcn = mAlgMatch.WriteColName.Item(r)
                If rstRow < 2 Then Exit For
                Dim nxcn = rltws.Range(String.Concat(endcolname, rstRow - 1)).Offset(0, r)
                nxcn.Value = tcn
                nxcn.Interior.Color = System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightSkyBlue)
                nxcn = Nothing
            Next
            ' The result columns are formatted as text over their entire height, so inserted rows
            ' are covered as well.
            rltws.Range(String.Concat(endcolname, rstRow)).Resize(1, mAlgMatch.WriteRlt.Count).EntireColumn.NumberFormat = TextNumberFormat

            ' The loop runs bottom-up because inserting rows shifts everything below. Rows still
            ' to be processed lie above each insertion, so their addresses stay valid.
            For i = rstCount To 1 Step -1
                If Task.IsCancel Then Return
                Dim res = cdts(i - 1)

                If res.Rows > 0 Then
                    Dim fcl = rltws.Range(String.Concat(endcolname, rstRow + i - 1))
                    Dim rng = fcl.Resize(1, res.Cols)
                    ' A row with 3 matches gets 2 blank rows inserted under it, formatted from
                    ' above, to hold the extra matches.
                    If res.Rows > 1 Then
                        rng.Offset(1, 0).EntireRow.Resize(res.Rows - 1).Insert(Excel.XlInsertShiftDirection.xlShiftDown, Excel.XlInsertFormatOrigin.xlFormatFromLeftOrAbove)
                    End If
                    ' rng is one row high, and the rows inserted below it give the rest of the
                    ' table room.
                    res.WriteToRange(rng, "")
                End If
            Next
        End If
        ' Closes the backup for whichever layout ran. A cancelled loop returns before reaching
        ' this line.
        Backup_DoOK(BackupCaption)

    End Sub
End Class
End Namespace
