' Reshapes the cells of a worksheet range into a new layout at a result cell the user picks,
' optionally carrying cell comments along. btnOK1_Click checks the input and hands off to a gather
' routine for the chosen mode. SingleColToRow flattens one area into a single row or column, and
' GatherData writes grouped lists as a block. Comments are tracked in a list of {source address,
' slot, slot} entries. GetCommList builds the list before reading, the read loops fill the slots
' through PushVal, and PasteCommList uses them after writing. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.FinAudit
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class AreaTS_Form
    Inherits Component.MyForm

    '列转行格式
    Private Sub SingleColToRow(ByVal rngRead As Range, ByVal rngWrite As Range, ByVal strOption As AreaSetting)
        If rngRead Is Nothing Then Exit Sub

        ' Only the first area of a multi-area selection is read. The rest are dropped so that the
        ' read covers one rectangular block.
        If rngRead.Areas.Count > 1 Then
            rngRead = rngRead.Areas(1)
        End If

        ' The progress total is the cell count, which matches the one AddDealCount call per
        ' visited cell in the read loops.
        Task.Start(AppFastType.Multi, rngRead.CountLarge)

        '读取批注
        Dim ws = rngRead.Worksheet
        Dim wbName As String = ws.Parent.Name
        Dim lstComm As New List(Of String())
        If strOption.HasComment Then
            lstComm = GetCommList(rngRead)
        End If

        Dim aryData As List(Of Object)
        ' ByRow reads across each row before moving down. Otherwise the read goes down each column
        ' first. For A1:B2 that gives A1,B1,A2,B2 or A1,A2,B1,B2.
        If strOption.ByRow Then
            aryData = GetAryBylColByRow(rngRead, lstComm, strOption.IgnoreBlank)
        Else
            aryData = GetAryByRowByCol(rngRead, lstComm, strOption.IgnoreBlank)
        End If

        ' Nothing here means the user cancelled during the read.
        If aryData Is Nothing Then
            Exit Sub
        End If

        Dim aryResult(,) As Object = Nothing
        Dim cntRes = aryData.Count

        ' AreaKind 20 writes the values across one row. Any other kind writes them down one
        ' column.
        Dim isRowStatus = strOption.AreaKind = 20
        Try
            If isRowStatus Then
                ' Resize throws when the count runs past the sheet edge. That case is reported as
                ' data too large for Excel.
                rngWrite = rngWrite.Resize(1, cntRes)
            Else
                rngWrite = rngWrite.Resize(cntRes, 1)
            End If
        Catch ex As Exception
            Task.ShowError(Words.CON_DataSpanExcel, vbOKOnly, "")
            Exit Sub
        End Try

        ' The target is backed up before anything is written, and Backup_DoOK closes the backup
        ' even when writing fails.
        Backup.Backup_Rng(rngWrite)
        Try
            If isRowStatus Then
                ' Values are stored from index 1 upward. For 3 values in a row, aryData(0..2) go
                ' to aryResult(1,1..3).
                ReDim aryResult(1, cntRes)
                For i = 1 To cntRes
                    aryResult(1, i) = aryData(i - 1)
                Next
            Else
                ReDim aryResult(cntRes, 1)
                For i = 1 To cntRes
                    aryResult(i, 1) = aryData(i - 1)
                Next
            End If

            SingleAreaDatar.WriteOuterData(rngWrite, aryResult, 1, False)
            '写入批注
            If strOption.HasComment And lstComm.Count > 0 Then
                PasteCommList(rngRead, rngWrite, lstComm, isRowStatus)
            End If
        Catch ex As Exception
            Task.AddError(ResText.FormatArray(Words.CON_TransError, FNxH38eafDP(187294), ex.Message))
            Log.Err(Name & FNxH38eafDP(283142) & ex.ToString)
        End Try
        Backup.Backup_DoOK(Words.CON_AreaTrans)
    End Sub

    Private Function GetCommList(ByVal rngRead As Range) As List(Of String())
        GetCommList = New List(Of String())
        Try
            ' Scans every comment on the sheet and keeps only those whose cell overlaps the read
            ' range. If an error occurs, it is logged and the entries gathered so far are
            ' returned.
            For Each itm As Comment In rngRead.Worksheet.Comments
                Dim tRng As Range = itm.Parent
                If Not tRng Is Nothing Then
                    If GLB.xlApp.Intersect(rngRead, tRng) IsNot Nothing Then
                        ' The two Nothing slots are filled later through UpdateComment. Entries
                        ' whose slots stay empty are skipped when pasting.
                        GetCommList.Add({tRng.Address(), Nothing, Nothing})
                    End If
                End If
            Next
        Catch ex As Exception
            Log.Err(FNxH38eafDP(283186) & ex.Message)
        End Try

    End Function

    Private Function GetAryBylColByRow(ByVal rngRead As Range, ByRef lstComm As List(Of String()), ByVal ignoreBlank As Boolean) As List(Of Object)
        If rngRead Is Nothing Then Return Nothing

        GetAryBylColByRow = New List(Of Object)
        Dim strSheetHead = rngRead.Address(False, False)
        Dim sprData As New SingleAreaDatar

        sprData.Read(rngRead, False)
        ' Row-major walk: every column of a row is visited before the next row.
        For row = 1 To sprData.rows
            For col = 1 To sprData.cols
                Task.AddDealCount(1)
                ' Cancelling returns Nothing, which makes SingleColToRow stop before it writes
                ' anything.
                If Task.IsCancel Then
                    Return Nothing
                End If
                ' With ignoreBlank set, a null or empty-string cell is skipped and does not take a
                ' position in the output list.
                If ignoreBlank AndAlso String.IsNullOrEmpty(sprData.data(row, col)?.ToString()) Then Continue For

                Try
                    Dim readVal = sprData.data(row, col)   '数组
                    ' When the bulk-read array holds an error value, the cell's Value2 is read
                    ' directly instead.
                    If ExcelErrorHelper.IsError(sprData.data(row, col)) Then
                        readVal = rngRead.Cells(row, col).Value2 '单元格
                    End If
                    Dim strTmpAddress = RangeHelper.GenerateCellAddress(strSheetHead, row, col, True)

                    PushVal(readVal, strTmpAddress, GetAryBylColByRow, lstComm)
                Catch ex As Exception
                    '添加到报错信息中
                    Task.AddError(ResText.FormatArray(Words.CON_ReadCellError, FNxH38eafDP(187294), ex.Message), sprData.GetReportWsCellAddress(row, col), sprData.GetReportFilePath)
                End Try

            Next
        Next

    End Function

    Private Function GetAryByRowByCol(ByVal rngRead As Range, ByRef lstComm As List(Of String()), ByVal ignoreBlank As Boolean) As List(Of Object)
        If rngRead Is Nothing Then Return Nothing

        GetAryByRowByCol = New List(Of Object)
        Dim strSheetHead = rngRead.Address(False, False)
        Dim sprData As New SingleAreaDatar

        sprData.Read(rngRead, False)
        ' Column-major walk: every row of a column is visited before the next column.
        For col = 1 To sprData.cols
            For row = 1 To sprData.rows
                Task.AddDealCount(1)
                If Task.IsCancel Then
                    Return Nothing
                End If
                If ignoreBlank AndAlso String.IsNullOrEmpty(sprData.data(row, col)?.ToString()) Then Continue For

                Try
                    Dim readVal = sprData.data(row, col)   '数组
                    If ExcelErrorHelper.IsError(sprData.data(row, col)) Then
                        readVal = rngRead.Cells(row, col).Value2 '单元格
                    End If
                    Dim strTmpAddress = RangeHelper.GenerateCellAddress(strSheetHead, row, col, True)

                    PushVal(readVal, strTmpAddress, GetAryByRowByCol, lstComm)
                Catch ex As Exception
                    '添加到报错信息中
                    Task.AddError(ResText.FormatArray(Words.CON_ReadCellError, FNxH38eafDP(187294), ex.Message), sprData.GetReportWsCellAddress(row, col), sprData.GetReportFilePath)
                End Try

            Next
        Next

    End Function

    Private Sub PushVal(val As Object, valAddress As String, ByRef lst As List(Of Object), ByRef lstComm As List(Of String()))
        ' Positions are zero-based in the output list. lst.Count - 1 is the index of the value
        ' just added, so the fourth kept value is 3.
        If lst Is Nothing Then Exit Sub
        '写入解析数据
        lst.Add(val)
        '写入批注
        If lstComm IsNot Nothing And lstComm.Count > 0 Then
            Dim strTmpAddress = valAddress
            UpdateComment(lstComm, strTmpAddress, 0, lst.Count - 1)
        End If
    End Sub

    Private Sub PasteCommList(ByVal rngRead As Range, ByVal rngWrite As Range, ByVal lstComm As List(Of String()), ByVal isRow As Boolean)
        If lstComm Is Nothing Then Exit Sub

        For Each itm In lstComm
            Dim tRng = rngRead.Worksheet.Range(itm(0))
            ' Only entries whose value was kept, meaning both slots were filled, get pasted.
            If itm(1) Is Nothing Or itm(2) Is Nothing Then Continue For
            Try
                Dim targetCell As Range
                If isRow Then
                    ' Row output offsets by (slot1 rows, slot2 columns) from the first result
                    ' cell, and column output swaps them. With slots "0" and "3", the row case
                    ' goes 3 columns right and the column case goes 3 rows down.
                    targetCell = rngWrite.Cells(1, 1).Offset(CInt(itm(1)), CInt(itm(2)))
                Else
                    targetCell = rngWrite.Cells(1, 1).Offset(CInt(itm(2)), CInt(itm(1)))
                End If
                ' Copying the whole source cell and pasting with xlPasteComments moves only the
                ' comment, so the value already written stays.
                tRng.Copy()
                targetCell.PasteSpecial(XlPasteType.xlPasteComments, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            Catch ex As Exception
                Log.Err(FNxH38eafDP(283248) & ex.Message)
            End Try
        Next

    End Sub

    Private Sub btnOK1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK1.Click
        If Not Task.Prepare(Text, Me, TabPage1.Text, "") Then Exit Sub
        Try
            Dim rngRead As Range = tbRngArea1.GetRange()
            If Not CheckSrcRange(rngRead, 0) Then Exit Sub
            ' Key mode needs key text before a result cell is requested.
            If rbKey.Checked AndAlso String.IsNullOrEmpty(txtKey.Text) Then
                Task.ShowError(Words.CON_KeyEmpty, MsgBoxStyle.OkOnly, FNxH38eafDP(62406))
                Exit Sub
            End If

            Dim rngWrite As Range = Task.InputRange(Words.CON_SelectResultCell, Words.存放结果, "", 8)
            If rngWrite Is Nothing Then
                Task.ShowNone()
                Exit Sub
            End If
            ' Only the top-left cell of the picked range is used as the anchor. It must not fail
            ' the common checks or be merged.
            rngWrite = rngWrite.Cells(1, 1)
            If CheckXl.CheckCommCondition(rngWrite) OrElse CheckXl.CheckIsMatch(rngWrite, {CheckCond.MergeCells}) Then
                Task.ShowError(ResText.FormatArray(Words.CON_ResultCellInvalid, FNxH38eafDP(205822), CheckXl.CheckMsg), MsgBoxStyle.Exclamation, FNxH38eafDP(62406))
                Exit Sub
            End If

            ' ByRow is true when the first read-order entry is selected. These shared options are
            ' copied into every mode-specific setting.
            Dim strOption As New AreaSetting With {.IgnoreBlank = ckIgoreBlank1.Checked, .HasComment = ckComment1.Checked, .ByRow = cbReadOrder.SelectedIndex = 0}
            ' Each mode is checked with its own If, and each sets its own AreaKind: 1, 0, -1, -2
            ' or -3.
            If rbNum.Checked Then
                Dim optNum As New FixSetting With {.AreaKind = 1, .FixCount = numFix.GetNum()}
                optNum.CopyCommon(strOption)
                GatherFix(rngRead, rngWrite, optNum)
            End If
            If rbBlank.Checked Then
                strOption.AreaKind = 0
                ' Blank mode always overrides the ignore-blank checkbox and keeps blanks.
                strOption.IgnoreBlank = False
                GatherBlank(rngRead, rngWrite, strOption)
            End If
            If rbKey.Checked Then
                Dim optKey As New KeySetting With {.AreaKind = -1, .KeyMode = cbKey.SelectedIndex, .KeyText = txtKey.Text}
                optKey.CopyCommon(strOption)
                GatherKey(rngRead, rngWrite, optKey)
            End If
            If rbKeyType.Checked Then
                Dim optType As New KeyTypeSetting With {.AreaKind = -2, .NumType = cbNumType.SelectedIndex, .NumCount = Convert.ToInt32(numNo.Value), .TxtType = CInt(cbTxtType.SelectedIndex.ToString())}
                optType.CopyCommon(strOption)
                GatherKeyType(rngRead, rngWrite, optType)
            End If
            If rbTxtLen.Checked Then
                strOption.AreaKind = -3
                GatherTxtLen(rngRead, rngWrite, strOption)
            End If
        Catch ex As Exception
            Task.AddError(ResText.FormatArray(Words.CON_RunError, FNxH38eafDP(187294), ex.Message))
            Log.Err(ex.ToString)
        Finally
            ' The report is shown on every path inside the Try, including early exits.
            Task.ShowReport()
        End Try
    End Sub

    Private Sub GatherData(ByVal rngRead As Range, ByVal rngWrite As Range, ByVal strOption As AreaSetting)
        ' The wait display is only requested for ranges larger than GLB.WaitShowMinCount.
        Task.Start(AppFastType.Multi, rngRead.CountLarge > GLB.WaitShowMinCount, rngRead.CountLarge, False, True)
        Dim lstData As List(Of List(Of Object))
        Dim lstComm As New List(Of String())
        If strOption.HasComment Then lstComm = GetCommList(rngRead)
        If strOption.ByRow Then
            lstData = SplitByRow(rngRead, strOption, lstComm)
        Else
            lstData = SplitByCol(rngRead, strOption, lstComm)
        End If
        ' Nothing here means the split was cancelled.
        If lstData Is Nothing Then Exit Sub

        ' The block is as wide as the longest group. A width of 0 means there is nothing to write.
        Dim maxCols = GetMaxColCount(lstData)
        If maxCols = 0 Then Exit Sub
        Try
            ' Each group takes one output row, so 4 groups with at most 5 values need a 4×5 block.
            rngWrite = rngWrite.Resize(lstData.Count, maxCols)
        Catch ex As Exception
            Task.ShowError(Words.CON_DataSpanExcel, vbOKOnly, "")
            Exit Sub
        End Try
        WriteResult(rngRead, rngWrite, maxCols, lstData, lstComm)
    End Sub

End Class
End Namespace
