' Runs Excel range commands through one shared pipeline. The steps are: prepare and validate the
' task, read the source range into param.AreaOpear, resolve the write range, optionally back up,
' run the caller's delegate, then write results back with number formatting and mark the backup
' done. ProccessDataBase hands the whole range to one delegate call. ProccessDataFor calls a
' per-cell delegate for each row and column. It skips blank, error, spill or date cells as the
' flags on param request. Once past the null check, both always end by showing the task report,
' even after an error, a cancel or an early return.
Imports Aspose.Pdf.Plugins
Imports VelnoMex.Constant
Imports VelnoMex.Native
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop.Excel

Public Class ProcessBaseMag

    ''' <summary>
    ''' Returning False aborts the run before any backup-after, formatting or write-back happens.
    ''' </summary>
    Public Delegate Function ProcessDataBase(ByVal param As ParamRng) As Boolean
    ''' <summary>
    ''' Called once per cell, with param.Row and param.Col set to that cell. Its return value
    ''' replaces the cell's in-memory data.
    ''' </summary>
    Public Delegate Function ProcessDataFor(ByVal param As ParamCell) As Object


    Public Sub ProccessDataBase(ByVal dataAction As ProcessDataBase, ByVal param As ParamRng)

        ' This return sits outside the Try, so a Nothing param shows no report at all.
        If param Is Nothing Then
            Return
        End If

        Try
            If CheckParamRng(param) = False Then Return
            ' The wait display is requested only when the cell count exceeds GLB.WaitShowMinCount.
            ' CountLarge is used because Range.Count can overflow on very large ranges.
            Task.Start(AppFastType.All, CLng(param.SourceRng.CountLarge) > GLB.WaitShowMinCount, True)
            If param.AreaOpear.Read(param.SourceRng, param.IsOnlyVisible, param.IsFormula) = False Then
                Task.ShowError(Lang.sErr25166, , param.AreaOpear.GetReportFilePath())
                Return
            End If
            ' The resolved range replaces WriteRng, so backups and the write-back below target the
            ' same cells.
            param.WriteRng = param.AreaOpear.GetWriteRange(param.WriteRng)

            ' A backup taken here captures the cells before the action changes anything. Nothing
            ' is backed up when the command does not write.
            If param.BakOrder = BackupOrder.Before AndAlso param.IsWriteData Then
                Backup_action(param.BackType, param.WriteRng)
            End If

            ' The action's Boolean result is checked, and a False result skips backup,
            ' write-back and formatting.
            If dataAction(param) = False Then Return

            If param.IsWriteData Then
                If param.BakOrder = BackupOrder.After Then
                    Backup_action(param.BackType, param.WriteRng)
                End If
                ' Format Before is applied so Excel reads the written values under the new format.
                ' Format After is applied on top of values already written.
                If param.FormatRng = WriteRngFmt.Before Then
                    param.WriteRng.NumberFormat = param.NumFormat
                End If
                param.AreaOpear.Write(param.WriteRng, False)
                If param.FormatRng = WriteRngFmt.After Then
                    param.WriteRng.NumberFormat = param.NumFormat
                End If
                ' Reached only after a successful write. An exception skips it.
                Backup.Backup_DoOK(param.BackName)
            End If
        Catch ex As Exception
            Task.ShowError(Lang.sErr25182 & ex.Message, , Lang.sMsgSystem10908)
            Log.Err(Lang.sErr25196 & ex.ToString)
        Finally
            Task.ShowReport()
        End Try
    End Sub


    Public Sub ProccessDataFor(ByVal dataForAction As ProcessDataFor, ByVal param As ParamCell, Optional isRowCol As Boolean = True)
        If param Is Nothing Then
            Return
        End If
        Try
            If CheckParamRng(param) = False Then Return
            Task.Start(AppFastType.All, CLng(param.SourceRng.CountLarge) > GLB.WaitShowMinCount, True)
            If param.AreaOpear.Read(param.SourceRng, param.IsOnlyVisible, param.IsFormula) = False Then
                Task.ShowError(Lang.sErr25166, , param.AreaOpear.GetReportFilePath())
                Return
            End If
            param.WriteRng = param.AreaOpear.GetWriteRange(param.WriteRng)

            If param.BakOrder = BackupOrder.Before AndAlso param.IsWriteData Then
                Backup_action(param.BackType, param.WriteRng)
            End If

            ' isRowCol chooses the visit order. For a 2x2 area, True visits
            ' (1,1),(1,2),(2,1),(2,2) and False visits (1,1),(2,1),(1,2),(2,2). This matters when
            ' the delegate depends on earlier cells.
            If isRowCol = True Then
                For row As Integer = 1 To param.AreaOpear.rows
                    For col As Integer = 1 To param.AreaOpear.cols
                        ' ProcessDataFor_One clears IsContinue on cancel, so this return leaves
                        ' both loops and skips the whole write-back.
                        If param.IsContinue = False Then Return
                        ProcessDataFor_One(dataForAction, param, row, col)
                    Next
                Next
            Else
                For col As Integer = 1 To param.AreaOpear.cols
                    For row As Integer = 1 To param.AreaOpear.rows
                        If param.IsContinue = False Then Return
                        ProcessDataFor_One(dataForAction, param, row, col)
                    Next
                Next
            End If


            If param.IsWriteData Then
                If param.BakOrder = BackupOrder.After Then
                    Backup_action(param.BackType, param.WriteRng)
                End If
                If param.FormatRng = WriteRngFmt.Before Then
                    SetWriteRngNumFmt(param)
                End If
                ' IsWriteData is always True inside this branch.
                param.AreaOpear.Write(param.WriteRng, param.IsWriteData)
                If param.FormatRng = WriteRngFmt.After Then
                    SetWriteRngNumFmt(param)
                End If
                Backup.Backup_DoOK(param.BackName)
            End If
        Catch ex As Exception
            Task.ShowError(Lang.sErr25182 & ex.Message, , Lang.sMsgSystem10908)
            Log.Err(Lang.sErr25234 & ex.ToString)
        Finally
            Task.ShowReport()
        End Try
    End Sub


    Private Sub ProcessDataFor_One(ByVal dataForAction As ProcessDataFor, ByRef param As ParamCell, ByVal rowNum As Long, ByVal colNum As Long)
        Try
            If param Is Nothing AndAlso param.AreaOpear Is Nothing Then Return
            ' Row and Col are set before any check, so the delegate and the report lines see the
            ' current cell.
            param.Row = rowNum : param.Col = colNum
            If Task.IsCancel() Then
                param.IsContinue = False
                Return
            End If
            ' Cells outside the selection are neither changed nor flagged.
            If param.AreaOpear.IsInSelection(rowNum, colNum) = False Then Return
            Dim cellVal As String = param.AreaOpear.rectData(rowNum, colNum)
            ' Each skipped cell is flagged False in the area object. Error cells and date cells
            ' also add a tip to the report.
            If param.IsSkipBlank AndAlso String.IsNullOrEmpty(cellVal) Then
                param.AreaOpear.SetFlag(rowNum, colNum, False)
                Return
            End If
            If param.IsSkipError AndAlso ExcelErrorHelper.IsError(param.AreaOpear.rectData(rowNum, colNum)) Then
                Task.AddTip(Lang.sErr25270, param.AreaOpear.GetReportWsCellAddress(rowNum, colNum), param.AreaOpear.GetReportFilePath())
                param.AreaOpear.SetFlag(rowNum, colNum, False)
                Return
            End If
            If param.IsSkipSpill AndAlso SpillHelper.CellIsSpill(param.AreaOpear.rectRange(rowNum, colNum)) Then
                param.AreaOpear.SetFlag(rowNum, colNum, False)
                Return
            End If
            If param.IsSkipDate AndAlso TypeOf param.AreaOpear.rectData(rowNum, colNum) Is Date Then
                Task.AddTip(Lang.sErr25294, param.AreaOpear.GetReportCellInfo(rowNum, colNum))
                param.AreaOpear.SetFlag(rowNum, colNum, False)
                Return
            End If
            ' Only the in-memory data changes here. The sheet is updated later by AreaOpear.Write.
            param.AreaOpear.rectData(rowNum, colNum) = dataForAction(param)
            ' If the delegate leaves IsHit False, the cell is flagged False. IsHit is then reset
            ' to True, so each cell starts as a hit.
            If param.IsHit = False Then
                param.AreaOpear.SetFlag(rowNum, colNum, False)
                param.IsHit = True
            End If
        Catch ex As Exception
            ' A failure on one cell becomes a warning for that cell, and the loop goes on to the
            ' next one.
            Task.AddWarning(Lang.sErr25322 & ex.Message, param.AreaOpear.GetReportCellInfo(rowNum, colNum))
            Log.Err(Lang.sErr25352 & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Maps each BakType to its backup call. File backs up the workbook through Worksheet.Parent,
    ''' and any other kind backs up nothing.
    ''' </summary>
    Private Shared Sub Backup_action(ByVal bakKind As BakType, ByVal rng As Range)
        Select Case bakKind
            Case BakType.RngValue
                Backup.Backup_RngValue(rng)
            Case BakType.Rng
                Backup.Backup_Rng(rng)
            Case BakType.RngFmt
                Backup.Backup_RngFmt(rng)
            Case BakType.File
                Backup.Backup_File(rng.Worksheet.Parent)
            Case BakType.WorkSheet
                Backup.Backup_Ws(rng.Worksheet)
        End Select
    End Sub

    Private Shared Function CheckParamRng(ByVal param As ParamRng) As Boolean
        If Not Task.Prepare(param.Title, param.Frm, param.TabName, param.RibbonBtnId) Then Return False
        ' Either check returning True means the source range is unusable, and CheckXl.CheckMsg
        ' explains why.
        If CheckXl.CheckCommCondition(param.SourceRng) OrElse CheckXl.CheckIsMatch(param.SourceRng, param.CkCustomCond.ToArray) Then
            Task.ShowError(CheckXl.CheckMsg, , Lang.sMsgSystem10908)
            Return False
        End If
        If param.IsSelectWRng Then
            Dim inputRange As Object = Task.InputRange(param.InputPrompt, param.InputTitle, param.InputDefault, 8)
            ' A cancelled prompt is treated as returning Nothing or Boolean False, and both abort
            ' the command.
            If inputRange Is Nothing OrElse (TypeOf inputRange Is Boolean AndAlso Not inputRange) Then Return False
            param.WriteRng = inputRange
        End If
        ' A command that writes needs a target range. A read-only command can go on without one.
        If param.WriteRng Is Nothing AndAlso param.IsWriteData Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Applies NumFormat only to the ranges returned by GetWriteFlagRangeLst. On a filtered sheet,
    ''' a multi-cell area that has hidden cells is split into visible and hidden parts, and each
    ''' part is formatted separately.
    ''' </summary>
    Private Sub SetWriteRngNumFmt(ByVal param As ParamCell)
        Dim writeFlagRngLst As List(Of Range) = param.AreaOpear.GetWriteFlagRangeLst(param.WriteRng)
        ' This return also guards the index (0) access below.
        If writeFlagRngLst.Count <= 0 Then Return
        ' The filter state is read once from the first range's sheet and then used for every area.
        Dim filterMode As Boolean = writeFlagRngLst(0).Worksheet.FilterMode
        For Each rng As Range In writeFlagRngLst
            For Each r As Range In rng.Areas
                If r.Count > 1 And filterMode AndAlso RangeHelper.HasHiddenCells(r) Then
                    Dim rSplit As New RangeSplit(r, 0)
                    rSplit.SplitVisbleAndHidden()
                    For Each r1 As Range In rSplit.RangeList
                        r1.NumberFormat = param.NumFormat
                    Next
                Else
                    r.NumberFormat = param.NumFormat
                End If
            Next
        Next
    End Sub


End Class
