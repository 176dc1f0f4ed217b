' Splits a selected Excel range into groups of cell values and writes each group as one row of a
' result block. The OK handler validates the source and result ranges, builds a setting object for
' the chosen split rule and calls SplitData. SplitData reads the cells row by row or column by
' column and hands each value to one Add method, which either appends it to the current group or
' opens a new group. The shared lstIndex, passed by reference, points at the group being filled,
' and lstComm carries the source comments so UpdateComment can record where each value lands. Once
' grouping is done, the result range is resized to the group count by the longest group and
' written with a backup and an optional comment paste.
Option Compare Text

Imports VelnoMex.Constant.GLB
Imports VelnoMex.Component
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Tools.Excel.Extensions

Namespace VelnoMex
Partial Class AreaTS_Form
    Inherits Component.MyForm

    Private Function CreateListByRow(ByVal rng As Excel.Range, ByVal areaData As AreaSetting, ByRef lstComm As List(Of String())) As List(Of List(Of Object))
        ' The list starts with one empty group so that the Add methods can index lst(0) for the
        ' very first value without a special case.
        Dim lstRet As New List(Of List(Of Object)) From {New List(Of Object)}
        Dim val As Object = Nothing
        Dim lstIndex As Long = 0
        Dim lastKey As String = Nothing
        Dim rgnAddr As String = rng.Address(False, False)
        Dim rngData As New Component.SingleAreaDatar
        ' Cell values are read once into rngData, and the loops index rngData.data with the same
        ' 1-based row and column numbers that rng.Cells uses.
        rngData.Read(rng, False)
        ' Row-major order: for a 2x2 block holding a,b in the top row and c,d below, values arrive
        ' as a, b, c, d.
        For r As Integer = 1 To rngData.rows
            For c As Integer = 1 To rngData.cols
                ' Each visited cell counts one unit of progress, matching the cell total that
                ' SplitData passed to Task.Start, and a cancel request returns Nothing so that
                ' SplitData writes no result.
                Task.AddDealCount(1)
                If Task.IsCancel Then
                    Return Nothing
                End If
                Try
                    val = rngData.data(r, c)
                    ' When IgnoreBlank is set, blank cells are skipped before any Add method sees
                    ' them, so AddByBlank only receives blanks when this option is off.
                    If areaData.IgnoreBlank And String.IsNullOrEmpty(val?.ToString) Then
                        Continue For
                    End If
                    ' For an error value, the cached data is replaced by the live value of the
                    ' same cell read straight from the range.
                    If ExcelErrorHelper.IsError(rngData.data(r, c)) Then
                        val = rng.Cells(r, c).Value
                    End If
                    ' The address of the source cell is what UpdateComment uses to map that cell's
                    ' comment to its new position, and it is also reported in warnings.
                    Dim cellAddr As String = RangeHelper.GenerateCellAddress(rgnAddr, r, c, True)
                    Select Case areaData.AreaKind
                        Case areaType.区域间隔
                            AddByBlank(value:=val, lst:=lstRet, lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.指定间隔
                            AddByFixCount(value:=val, lst:=lstRet, nfi:=CType(areaData, FixSetting), lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.关键字间隔
                            AddByKey(value:=val, lst:=lstRet, nfi:=CType(areaData, KeySetting), lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.关键字类型间隔
                            AddByKeyType(value:=val, lst:=lstRet, ntfi:=CType(areaData, KeyTypeSetting), lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.文本长度间隔
                            ' AddByTxtLen compares against the text of the previous processed
                            ' cell, so lastKey is updated only after the call. Because skipped
                            ' blanks never reach this point, they do not reset the comparison.
                            AddByTxtLen(value:=val, lst:=lstRet, preTxt:=lastKey, lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                            lastKey = If(val?.ToString, "")
                    End Select
                Catch ex As Exception
                    ' A failure on one cell becomes a warning tied to that cell's sheet address,
                    ' and the loop goes on with the next cell.
                    Task.AddWarning(ResText.FormatArray(ResText.企业级用户可以定制个性化报表打印方案, ResText.操作失败_0, ex.Message), rngData.GetReportWsCellAddress(r, c), rngData.GetReportFilePath)
                End Try
            Next
        Next
        Return lstRet
    End Function

    '创建二维表
    Private Function CreateListByCol(ByVal rng As Excel.Range, ByVal areaData As AreaSetting, ByRef lstComm As List(Of String())) As List(Of List(Of Object))
        ' Same grouping as CreateListByRow but in column-major order: for the 2x2 block holding
        ' a,b over c,d, values arrive as a, c, b, d. This order decides which values fall into the
        ' same group.
        Dim lstRet As New List(Of List(Of Object)) From {New List(Of Object)}
        Dim val As Object = Nothing
        Dim lstIndex As Long = 0
        Dim lastKey As String = Nothing
        Dim rgnAddr As String = rng.Address(False, False)
        Dim rngData As New SingleAreaDatar
        rngData.Read(rng, False)
        For c As Integer = 1 To rngData.cols
            For r As Integer = 1 To rngData.rows
                Task.AddDealCount(1)
                If Task.IsCancel Then
                    Return Nothing
                End If
                Try
                    val = rngData.data(r, c)
                    If areaData.IgnoreBlank And String.IsNullOrEmpty(val?.ToString) Then
                        Continue For
                    End If
                    If ExcelErrorHelper.IsError(rngData.data(r, c)) Then
                        val = rng.Cells(r, c).Value
                    End If
                    Dim cellAddr As String = RangeHelper.GenerateCellAddress(rgnAddr, r, c, True)
                    Select Case areaData.AreaKind
                        Case areaType.区域间隔
                            AddByBlank(value:=val, lst:=lstRet, lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.指定间隔
                            AddByFixCount(value:=val, lst:=lstRet, nfi:=CType(areaData, FixSetting), lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.关键字间隔
                            AddByKey(value:=val, lst:=lstRet, nfi:=CType(areaData, KeySetting), lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.关键字类型间隔
                            AddByKeyType(value:=val, lst:=lstRet, ntfi:=CType(areaData, KeyTypeSetting), lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                        Case areaType.文本长度间隔
                            ' lastKey carries the previous cell's text down each column and then
                            ' on into the next column, because it is never reset between columns.
                            AddByTxtLen(value:=val, lst:=lstRet, preTxt:=lastKey, lstIndex:=lstIndex, cellAddr:=cellAddr, lstComm:=lstComm)
                            lastKey = If(val?.ToString, "")
                    End Select
                Catch ex As Exception
                    Task.AddWarning(ResText.FormatArray(ResText.企业级用户可以定制个性化报表打印方案, ResText.操作失败_0, ex.Message), rngData.GetReportWsCellAddress(r, c), rngData.GetReportFilePath)
                End Try
            Next
        Next
        Return lstRet
    End Function

    '把内存的数据写到excel中  srcRng原始区域，resultRng放置结果的区域
    Private Sub WriteResult(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, colNum As Integer, ByVal lstRet As List(Of List(Of Object)), ByVal lstComm As List(Of String()))
        ' The result area is backed up before it is overwritten. Backup_DoOK still runs when
        ' writing fails, because the Catch block swallows the error.
        Backup.Backup_Rng(resultRng)
        Try
            ' The groups are turned into a 2-D array colNum wide. Rows shorter than colNum leave
            ' their remaining cells unfilled by any group value.
            Dim vbyData(,) As Object = ListToArray(colNum, lstRet)
            Component.SingleAreaDatar.WriteOuterData(resultRng, vbyData, 1, False)
            ' lstComm is empty unless HasComment was set, so comments are pasted only in that
            ' case.
            If lstComm.Count > 0 Then
                PasteCommList(srcRng, resultRng, lstComm, True)
            End If
        Catch ex As Exception
            Task.AddError(ResText.FormatArray(ResText.写入结果失败_0, ResText.操作失败_0, ex.Message))
            Log.Err(Me.Name & " " & ex.ToString)
        End Try
        Backup.Backup_DoOK(Me.Text)
    End Sub
    '统计一个二维List最大的列数
    Private Function GetMaxColCount(ByVal lst As List(Of List(Of Object))) As Integer
        ' Returns the length of the longest group, which becomes the width of the result block. A
        ' missing list or a list of only empty groups gives 0.
        If lst Is Nothing Then
            Return 0
        End If
        Dim ret As Integer = 0
        For Each lstObj As List(Of Object) In lst
            If ret < lstObj.Count Then
                ret = lstObj.Count
            End If
        Next
        Return ret
    End Function



    '集中
    Private Sub GatherFix(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As FixSetting)
        ' Each Gather method forwards its setting unchanged to GatherData.
        GatherData(srcRng, resultRng, setting)
    End Sub
    '集中
    Private Sub GatherKey(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As KeySetting)
        GatherData(srcRng, resultRng, setting)
    End Sub
    '集中
    Private Sub GatherKeyType(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As KeyTypeSetting)
        GatherData(srcRng, resultRng, setting)
    End Sub
    '集中
    Private Sub GatherBlank(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As AreaSetting)
        GatherData(srcRng, resultRng, setting)
    End Sub
    '集中
    Private Sub GatherTxtLen(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As AreaSetting)
        GatherData(srcRng, resultRng, setting)
    End Sub



    Private Sub AddByFixCount(ByVal value As Object, ByRef lst As List(Of List(Of Object)), nfi As FixSetting, ByRef lstIndex As Integer, cellAddr As String, ByVal lstComm As List(Of String()))
        If lst Is Nothing Then
            Return
        End If
        ' Once the current group holds FixCount values, a new group is opened. With FixCount 3 and
        ' values 1 to 7, the groups are [1,2,3], [4,5,6], [7].
        If lst(lstIndex).Count >= nfi.FixCount Then
            lst.Add(New List(Of Object))
            lstIndex += 1
        End If
        ' The comment index is the value's position within its group, so the row is lstIndex and
        ' the column is Count-1.
        lst(lstIndex).Add(value)
        If lstComm.Count > 0 Then
            UpdateComment(lstComm, cellAddr, lstIndex, lst(lstIndex).Count - 1)
        End If
    End Sub
    Private Function AddByKey(ByVal value As Object, ByRef lst As List(Of List(Of Object)), nfi As KeySetting, ByRef lstIndex As Integer, cellAddr As String, ByVal lstComm As List(Of String())) As Integer
        Try
            ' A matching value opens a new group and becomes its first item. The Count > 0 test
            ' keeps a match on the first value from leaving an empty leading group. CStr turns an
            ' empty cell into an empty string before matching.
            If lst(lstIndex).Count > 0 AndAlso IsContainMatch(nfi, CStr(value)) Then
                lst.Add(New List(Of Object))
                lstIndex += 1
            End If
            lst(lstIndex).Add(value)
            If lstComm.Count > 0 Then
                UpdateComment(lstComm, cellAddr, lstIndex, lst(lstIndex).Count - 1)
            End If
        Catch ex As Exception
            Task.AddWarning(ResText.FormatArray(ResText.企业级用户可以定制个性化报表打印方案, ResText.操作失败_0, ex.Message), cellAddr, "")
            Log.Err(Me.Name & " " & ex.ToString)
        End Try
        ' The returned count of the current group is not used by CreateListByRow or
        ' CreateListByCol.
        Return lst(lstIndex).Count
    End Function
    Private Function AddByKeyType(ByVal value As Object, ByRef lst As List(Of List(Of Object)), ntfi As KeyTypeSetting, ByRef lstIndex As Integer, cellAddr As String, ByVal lstComm As List(Of String())) As Integer
        Try
            ' Same rule as AddByKey, but the split test is IsPositionMatch against the number and
            ' text type settings.
            If lst(lstIndex).Count > 0 AndAlso IsPositionMatch(ntfi, CStr(value)) Then
                lst.Add(New List(Of Object))
                lstIndex += 1
            End If
            lst(lstIndex).Add(value)
            If lstComm.Count > 0 Then
                UpdateComment(lstComm, cellAddr, lstIndex, lst(lstIndex).Count - 1)
            End If
        Catch ex As Exception
            Task.AddWarning(ResText.FormatArray(ResText.企业级用户可以定制个性化报表打印方案, ResText.操作失败_0, ex.Message), cellAddr, "")
            Log.Err(Me.Name & " " & ex.ToString)
        End Try
        Return lst(lstIndex).Count
    End Function
    Private Function AddByBlank(ByVal value As Object, ByRef lst As List(Of List(Of Object)), ByRef lstIndex As Integer, cellAddr As String, ByVal lstComm As List(Of String())) As Integer
        Try
            ' A blank closes the current group and is not stored. Values a, b, blank, c give [a,b]
            ' and [c]. Two blanks in a row give an empty group, which is written as an empty row.
            If String.IsNullOrEmpty(value?.ToString) Then
                lst.Add(New List(Of Object))
                lstIndex += 1
            Else
                lst(lstIndex).Add(value)
            End If
            If lstComm.Count > 0 Then
                UpdateComment(lstComm, cellAddr, lstIndex, lst(lstIndex).Count - 1)
            End If
        Catch ex As Exception
            Task.AddWarning(ResText.FormatArray(ResText.企业级用户可以定制个性化报表打印方案, ResText.操作失败_0, ex.Message), cellAddr, "")
            Log.Err(Me.Name & " " & ex.ToString)
        End Try
        Return lst(lstIndex).Count
    End Function
    Private Function AddByTxtLen(ByVal value As Object, ByRef lst As List(Of List(Of Object)), preTxt As String, ByRef lstIndex As Integer, cellAddr As String, ByVal lstComm As List(Of String())) As Integer
        Try
            Dim cnt As String = If(value?.ToString, "")
            ' A new group starts whenever the text length differs from the previous cell's. For
            ' "ab", "cd", "xyz", "q" this gives [ab,cd], [xyz], [q]. preTxt is Nothing only for
            ' the first cell, which therefore never splits.
            If preTxt IsNot Nothing AndAlso cnt.Length <> preTxt.Length Then
                lst.Add(New List(Of Object))
                lstIndex += 1
            End If
            lst(lstIndex).Add(value)
            If lstComm.Count > 0 Then
                UpdateComment(lstComm, cellAddr, lstIndex, lst(lstIndex).Count - 1)
            End If
        Catch ex As Exception
            Task.AddWarning(ResText.FormatArray(ResText.企业级用户可以定制个性化报表打印方案, ResText.操作失败_0, ex.Message), cellAddr, "")
            Log.Err(Me.Name & " " & ex.ToString)
        End Try
        Return lst(lstIndex).Count
    End Function



    Private Sub btnOK11_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK11.Click
        ' If Prepare fails, the handler leaves before the Try, so no report is shown. Every later
        ' Return is inside the Try, so ShowReport in the Finally block still runs for it.
        If Not Task.Prepare(Me.Text, Me, TabPage4.Text, "") Then
            Return
        End If
        Try
            '先检查条件
            Dim srcRng As Excel.Range = tbRngArea11.GetRange()
            If Not CheckSrcRange(srcRng, 0) Then
                Return
            End If
            ' Key mode cannot run with an empty key, so it is rejected here before the user is
            ' asked for a result range.
            If rbKey1.Checked AndAlso String.IsNullOrEmpty(txtKey1.Text) Then
                Task.ShowError(ResText.输入的关键字为空_不允许执行, MsgBoxStyle.OkOnly, "")
                Return
            End If
            Dim resultRng As Excel.Range = Task.InputRange(ResText.请选择结果显示在哪个区域, ResText.存放结果, "", 8)
            If resultRng Is Nothing Then
                Task.ShowNone()
                Return
            End If
            ' Only the top-left cell of the chosen area is kept, because SplitData later resizes
            ' it to fit the result.
            resultRng = resultRng.Cells(1, 1)
            '检查选择的结果区域，是否是空白区域
            If CheckXl.CheckCommCondition(resultRng) OrElse CheckXl.CheckIsMatch(resultRng, CheckCond.包含合并单元格) Then
                Task.ShowError(ResText.FormatArray(ResText.当前选择的结果区域不符合要求_0, "", CheckXl.CheckMsg), MsgBoxStyle.Exclamation, "")
                Return
            End If
            '开始采集配置
            Dim commAreaData As New AreaSetting With {.IgnoreBlank = ckIgoreBlank11.Checked, .HasComment = ckComment11.Checked, .ByRow = cbReadOrder1.SelectedIndex = 0}
            ' Each checked option runs its own split. The blank and text-length modes use the
            ' common setting directly, with only AreaKind set.
            If rbNum1.Checked Then
                Dim areaData As New FixSetting With {.AreaKind = areaType.指定间隔, .FixCount = numFix1.GetNum()}
                areaData.CopyCommon(commAreaData)
                SplitFix(srcRng, resultRng, areaData)
            End If
            '如果是区域间隔，把这些通用设置保存到实际选中的区域中
            If rbBlank1.Checked Then
                commAreaData.AreaKind = areaType.区域间隔
                SplitBlank(srcRng, resultRng, commAreaData)
            End If
            If rbKey1.Checked Then
                Dim areaData As New KeySetting With {.AreaKind = areaType.关键字间隔, .KeyMode = cbKey1.SelectedIndex, .KeyText = txtKey1.Text}
                areaData.CopyCommon(commAreaData)
                SplitKey(srcRng, resultRng, areaData)
            End If
            '如果是字母不一样的间隔，把这些通用设置保存到实际选中的区域中
            If rbKeyType1.Checked Then
                Dim areaData As New KeyTypeSetting With {.AreaKind = areaType.关键字类型间隔, .NumType = cbNumType1.SelectedIndex,
                        .NumCount = CInt(numNo1.Value), .TxtType = cbTxtType1.SelectedIndex}
                areaData.CopyCommon(commAreaData)
                SplitKeyType(srcRng, resultRng, areaData)
            End If
            If rbTxtLen1.Checked Then
                commAreaData.AreaKind = areaType.文本长度间隔
                SplitTxtLen(srcRng, resultRng, commAreaData)
            End If
        Catch ex As Exception
            ' Any unexpected error is added to the report, which the Finally block then shows.
            Task.AddError(ResText.FormatArray(ResText.服务器已重置_请重试_0, ResText.操作失败_0, ex.Message))
            Log.Err(ex.ToString)
        Finally
            Task.ShowReport()
        End Try
    End Sub


    '拆分指定间隔
    Private Sub SplitFix(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As FixSetting)
        SplitData(srcRng, resultRng, setting)
    End Sub
    '拆分关键字间隔
    Private Sub SplitKey(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As KeySetting)
        SplitData(srcRng, resultRng, setting)
    End Sub
    '拆分关键字类型间隔
    Private Sub SplitKeyType(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As KeyTypeSetting)
        SplitData(srcRng, resultRng, setting)
    End Sub
    '拆分以空隔开
    Private Sub SplitBlank(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As AreaSetting)
        SplitData(srcRng, resultRng, setting)
    End Sub
    '拆分文本长度不同间隔
    Private Sub SplitTxtLen(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As AreaSetting)
        SplitData(srcRng, resultRng, setting)
    End Sub
    '按指定条件类型拆分数据
    Private Sub SplitData(ByVal srcRng As Excel.Range, ByVal resultRng As Excel.Range, ByVal setting As AreaSetting)
        ' The progress total is the source cell count, which the per-cell AddDealCount(1) calls
        ' consume. The wait display is shown only when that count exceeds WaitShowMinCount.
        Task.Start(AppFastType.Normal, srcRng.CountLarge > WaitShowMinCount, CLng(srcRng.CountLarge), False, True)
        Dim lstRet As List(Of List(Of Object))
        ' An empty list is the default so that every Count > 0 check further down skips comment
        ' handling when comments are off.
        Dim lstComm As New List(Of String())
        If setting.HasComment Then
            lstComm = GetCommList(srcRng)
        End If
        If setting.ByRow Then
            lstRet = CreateListByRow(srcRng, setting, lstComm)
        Else
            lstRet = CreateListByCol(srcRng, setting, lstComm)
        End If
        ' Nothing means the run was cancelled inside the create loop, so nothing is written.
        If lstRet Is Nothing Then
            Return
        End If
        Dim maxCol As Integer = GetMaxColCount(lstRet)
        ' A maximum width of 0 means no value was stored in any group, for example when every cell
        ' was a blank that got skipped.
        If maxCol = 0 Then
            Return
        End If
        Try
            ' The result block is one row per group and maxCol columns wide. Groups [A,B,C] and
            ' [D] give a 2x3 block. If the resize fails, an error is reported and nothing is
            ' written.
            resultRng = resultRng.Resize(lstRet.Count, maxCol)
        Catch ex As Exception
            Task.AddError(ResText.操作失败, "", "")
            Return
        End Try
        WriteResult(srcRng, resultRng, maxCol, lstRet, lstComm)
    End Sub
End Class
End Namespace
