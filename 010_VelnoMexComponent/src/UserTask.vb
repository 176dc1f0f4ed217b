' Tracks one user task at a time through shared state. Prepare records the title, the task form,
' the button id and an activity record, and it refuses while another task is running. Start marks
' the task as running, optionally enters an AppFast mode and shows the wait form. AddDealCount and
' the Add* methods feed progress and entries into one shared Report. ShowReport, ShowError or
' ShowNone then ends the task: each records the activity time, closes the wait form, quits AppFast
' and returns the state to OK. The input and message helpers hide the wait form and the task form
' around modal prompts and restore them afterwards.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

''' <summary>
''' 用户执行任务
''' </summary>
Public Class UserTask
    ''' <summary>
    ''' 就绪、运行中、结束
    ''' </summary>
    Private Enum TaskState
        ''' <summary>
        ''' Prepare sets Prepared and Start sets Started. The Finally of each closing method sets
        ''' OK, and only OK counts as not running.
        ''' </summary>
        Prepared '准备就绪
        Started '进行中
        OK '结束
    End Enum

    ''' <summary>
    ''' 最后保留的form
    ''' </summary>
    Private Shared _funForm As MyForm = Nothing
    ''' <summary>
    ''' 菜单按钮id
    ''' </summary>
    Private Shared _ribbonBtnId As String = ""
    ''' <summary>
    ''' 活动信息
    ''' </summary>
    Private Shared _model As FunActModel = Nothing

    ''' <summary>
    ''' Shown as the wait form title and passed to the backup completion when the task ends.
    ''' </summary>
    Private Shared _title As String = ""

    ''' <summary>
    ''' Starts as OK so that the first Prepare is allowed.
    ''' </summary>
    Private Shared _state As TaskState = TaskState.OK

    ''' <summary>
    ''' Only Start assigns a new AppFast, and only for Normal or All. The closing methods call Quit
    ''' on it and clear it in their Finally.
    ''' </summary>
    Private Shared af As AppFast = Nothing
    ''' <summary>
    ''' One Report instance serves every task. Prepare re-initialises it with the task form, and
    ''' Start restarts its tick.
    ''' </summary>
    Private Shared rpt As New Report
    ''' <summary>
    ''' Prepare clears this. ShowReport copies it into the report message, but first replaces it
    ''' with a cancellation text if the user cancelled from the wait form.
    ''' </summary>
    Public Shared Property Prompt As String = ""
    Public Shared ReadOnly Property State
        Get
            Return _state
        End Get
    End Property
    ''' <summary>
    ''' True from Prepare until a closing method finishes. This includes a task that was prepared
    ''' but never started.
    ''' </summary>
    Public Shared ReadOnly Property IsRunning As Boolean
        Get
            Return _state <> TaskState.OK
        End Get
    End Property

    ''' <summary>
    ''' 准备
    ''' </summary>
    ''' <param name="funForm"></param>
    ''' <param name="tabName"></param>
    ''' <param name="ribbonBtnId"></param>
    ''' <returns></returns>
    Public Shared Function Prepare(title As String, funForm As MyForm, tabName As String, ribbonBtnId As String) As Boolean
        ' Only this check prevents overlapping tasks, because Start does not look at the state
        ' itself.
        If IsRunning Then
            MSGTT("已有任务正在运行", MsgBoxStyle.Information)
            Return False
        End If
        _state = TaskState.Prepared
        _funForm = funForm
        _ribbonBtnId = ribbonBtnId
        _title = title
        Prompt = ""
        af = Nothing
        rpt.Init(_funForm)
        ' With no form, a new activity is created from the button id. With a form, the form's own
        ' activity is reused and stamped with the form name, tab and time. The closing methods
        ' later pick the close time or the complete time depending on whether FormName is empty.
        If funForm Is Nothing Then
            _model = UserOperateMag.AddNewAct(ribbonBtnId, Date.Now)
        Else
            _model = funForm.UserActModel
            UserOperateMag.SetFormAct(_model, funForm.Name, tabName, Date.Now)
        End If
        Return True
    End Function

    ''' <summary>
    ''' 输入（选区）
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function InputRange(prompt As String, Optional title As String = "", Optional defaultTxt As String = "", Optional type As Integer = 8) As Excel.Range
        ' Remembers whether the wait form was active, so the Finally shows it again only in that
        ' case.
        Dim shownWait As Boolean = Not Waiter.IsStop
        If shownWait Then
            Waiter.SetVisible(False)
        End If
        Dim isFunShow As Boolean = True
        If _funForm IsNot Nothing Then
            isFunShow = _funForm.Visible
            _funForm.Visible = False
        End If

        Dim rst As Excel.Range = Nothing
        Try
            ' Type 8 asks Excel's InputBox for a range reference. If the user cancels, Excel
            ' returns Boolean False instead of a Range.
            Dim obj = GLB.xlApp.InputBox(prompt, title, defaultTxt, , , , , type)
            ' Compares type names, so any Boolean result leaves rst as Nothing and the caller
            ' receives Nothing for a cancel.
            If obj.GetType.Name = GetType(Boolean).Name Then
                If obj = False Then
                    rst = Nothing
                End If
            Else
                rst = obj
            End If
            Return rst
        Catch ex As Exception
            ' The error is logged at info level, the Finally restores visibility, and the final
            ' Return gives Nothing.
            Log.Info(ex.ToString)
        Finally
            ' Restores the earlier visibility instead of forcing the form visible, so a form that
            ' was already hidden stays hidden.
            If _funForm IsNot Nothing Then
                _funForm.Visible = isFunShow
            End If

            If shownWait Then
                Waiter.SetVisible(True)
            End If
        End Try
        Return rst
    End Function

    ''' <summary>
    ''' 输入：整数
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function InputInt(prompt As String, title As String, ByRef input As Integer) As Boolean
        Dim rst As Boolean = False
        ' Unlike InputRange, the stop flag is read again after the prompt, so the wait form
        ' reappears only if it is still not stopped then.
        If Not Waiter.IsStop Then
            Waiter.SetVisible(False)
        End If
        Dim isFunShow As Boolean
        If _funForm IsNot Nothing Then
            isFunShow = _funForm.Visible
            _funForm.Visible = False
        End If
        Dim int = 0
        ' The caller's variable is written only when the helper reports success. On cancel it
        ' keeps its value and the method returns False.
        If InputHelper.InputInt(int, prompt, title) Then
            input = int
            rst = True
        End If
        If _funForm IsNot Nothing Then
            _funForm.Visible = isFunShow
        End If

        If Not Waiter.IsStop Then
            Waiter.SetVisible(True)
        End If
        Return rst
    End Function

    ''' <summary>
    ''' 输入：字符串
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function InputText(prompt As String, title As String, ByRef input As String) As Boolean
        Dim rst As Boolean = False
        If Not Waiter.IsStop Then
            Waiter.SetVisible(False)
        End If
        Dim isFunShow As Boolean
        If _funForm IsNot Nothing Then
            isFunShow = _funForm.Visible
            _funForm.Visible = False
        End If
        Dim txt = ""
        ' Same rule as InputInt: input changes only on success, otherwise the method returns
        ' False.
        If InputHelper.InputText(txt, prompt, title) Then
            input = txt
            rst = True
        End If
        If _funForm IsNot Nothing Then
            _funForm.Visible = isFunShow
        End If

        If Not Waiter.IsStop Then
            Waiter.SetVisible(True)
        End If
        Return rst
    End Function

    ''' <summary>
    ''' 消息通知
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function MSGTT(prompt As String, Optional buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional title As String = "表单助理") As MsgBoxResult
        If Not Waiter.IsStop Then
            Waiter.SetVisible(False)
        End If
        ' Modal. The wait form stays hidden until the user answers.
        Dim rst As MsgBoxResult = MsgBox(prompt, buttons, title)
        If Not Waiter.IsStop Then
            Waiter.SetVisible(True)
        End If
        Return rst
    End Function

#Region "  控制"
    ''' <summary>
    ''' 启动
    ''' </summary>
    ''' <param name="setAppFast"></param>
    ''' <param name="totalCount"></param>
    Public Shared Sub Start(setAppFast As AppFastType, totalCount As Long)
        ' The comparison is strictly greater, so a count equal to GLB.WaitShowMinCount shows no
        ' wait form. This overload turns off percentages and the cancel button.
        Dim showWaitForm = totalCount > GLB.WaitShowMinCount
        Start(setAppFast, showWaitForm, totalCount, False, False)
    End Sub
    Public Shared Sub Start(setAppFast As AppFastType, showWaitForm As Boolean, showCancel As Boolean)
        ' A total of 0 means AddDealCount never updates the wait form's progress, because it does
        ' that only for a positive total.
        Start(setAppFast, showWaitForm, 0, False, showCancel)
    End Sub
    Public Shared Sub Start(setAppFast As AppFastType, showWaitForm As Boolean, totalCount As Long, showPercents As Boolean, showCancel As Boolean)
        _state = TaskState.Started
        rpt.RestartTick()
        ' Normal enters AppFast with False and All with True. Any other value leaves af as
        ' Nothing, and the closing methods then skip Quit.
        If setAppFast = AppFastType.Normal Then
            af = New AppFast(False)
            af.Enter()
        ElseIf setAppFast = AppFastType.All Then
            af = New AppFast(True)
            af.Enter()
        End If
        rpt.TotalCount = totalCount
        Waiter.ShowMsg("正在进行中...", _title, showWaitForm, totalCount, showPercents, showCancel)
        ' Processes pending window messages so the wait form can draw before the caller's work
        ' starts on this thread.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 处理进度
    ''' </summary>
    Public Shared Sub AddDealCount(Optional count As Long = 1)
        ' The report keeps the running total, so dealCount below is cumulative across calls.
        rpt.AddDealCount(count)
        'update wait form
        Dim dealCount As Long = rpt.DealCount
        Dim total As Long = rpt.TotalCount
        If total > 0 Then
            ' Compares the whole percent before and after the newest item. Example with a total of
            ' 200: at count 3, per = Fix(1.0) = 1 and cPer = Fix(1.5) = 1, so there is no update.
            ' At count 4, per = Fix(1.5) = 1 and cPer = Fix(2.0) = 2, so the form updates.
            Dim per As Integer = CInt(Fix((dealCount - 1) / total * 100))
            Dim cPer As Integer = CInt(Fix(dealCount / total * 100))
            ' The wait form is therefore redrawn about once per percent rather than on every item,
            ' and it is also redrawn when the count reaches the total.
            If dealCount = total Or cPer > per Then
                Waiter.UpdateProgress(dealCount)
            End If
        End If
    End Sub

    Public Shared Function GetDealCount() As Long
        ' If reading the report raises an error, execution resumes and the function returns the
        ' default value 0.
        On Error Resume Next
        Return rpt.DealCount
    End Function
    Public Shared Function GetTotalCount() As Long
        On Error Resume Next
        Return rpt.TotalCount
    End Function

    ''' <summary>
    ''' 是否取消
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function IsCancel() As Boolean
        ' Cancellation is read from the wait form's stop flag.
        Return Waiter.IsStop
    End Function

    ''' <summary>
    ''' 设置可见
    ''' </summary>
    ''' <param name="b"></param>
    Public Shared Sub SetVisible(b As Boolean)
        Waiter.SetVisible(b)
    End Sub

    ''' <summary>
    ''' 结束（显示报表）
    ''' </summary>
    Public Shared Sub ShowReport()
        ' Returning early in the OK state turns a second closing call, or a closing call without
        ' Prepare, into a no-op.
        If _state = TaskState.OK Then
            Return
        End If
        Try
            ' A backup in the Saved state is completed under the task title before the activity is
            ' stamped.
            If Backup.BakState = BakState.Saved Then
                Backup.Backup_DoOK(_title)
            End If
            If _model IsNot Nothing Then
                ' An activity created without a form has no FormName and receives a close time. A
                ' form activity receives a complete time.
                If String.IsNullOrEmpty(_model.FormName) Then
                    UserOperateMag.SetActCloseTime(_model)
                Else
                    UserOperateMag.SetActCompleteTime(_model)
                End If
            End If

            If Waiter.IsUserCancel Then
                Prompt = "已取消"
            End If
            ' The wait form is closed and AppFast is quit before the report dialog opens.
            Waiter.CloseForm()

            If af IsNot Nothing Then
                af.Quit()
            End If
            rpt.Msg = Prompt
            rpt.ShowReportDialog()
        Catch ex As Exception
            ' If any step fails, the wait form and AppFast are still closed, but no report dialog
            ' is shown.
            Log.Err("ShowReportDialog: " + ex.ToString)
            Waiter.CloseForm()
            If af IsNot Nothing Then
                af.Quit()
            End If
        Finally
            ' Always runs, so af is cleared and the state returns to OK even after an error, and
            ' the next Prepare is accepted.
            af = Nothing
            _state = TaskState.OK
        End Try
    End Sub

    ''' <summary>
    ''' 结束（显示消息）
    ''' </summary>
    ''' <param name="prompt"></param>
    ''' <param name="buttons"></param>
    ''' <param name="title"></param>
    Public Shared Sub ShowError(prompt As String, Optional buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional title As String = "表单助理")
        ' Same guard and closing sequence as ShowReport, except that a message box replaces the
        ' report and the cancel text is not applied.
        If _state = TaskState.OK Then
            Return
        End If
        Try
            If Backup.BakState = BakState.Saved Then
                Backup.Backup_DoOK(_title)
            End If
            If _model IsNot Nothing Then
                If String.IsNullOrEmpty(_model.FormName) Then
                    UserOperateMag.SetActCloseTime(_model)
                Else
                    UserOperateMag.SetActCompleteTime(_model)
                End If
            End If

            Waiter.CloseForm()

            If af IsNot Nothing Then
                af.Quit()
            End If
            ' The title parameter affects only this message box. The backup above still uses the
            ' task title.
            MSGTT(prompt, buttons, title)
        Catch ex As Exception
            Log.Err("ShowCheckError: " + ex.ToString)
            Waiter.CloseForm()
            If af IsNot Nothing Then
                af.Quit()
            End If
        Finally
            af = Nothing
            _state = TaskState.OK
        End Try
    End Sub

    ''' <summary>
    ''' 结束（无提示）
    ''' </summary>
    Public Shared Sub ShowNone()
        ' Same closing sequence as the other end methods, with nothing shown to the user. Entries
        ' added to the report are not displayed.
        If _state = TaskState.OK Then
            Return
        End If
        Try
            If Backup.BakState = BakState.Saved Then
                Backup.Backup_DoOK(_title)
            End If

            If _model IsNot Nothing Then
                If String.IsNullOrEmpty(_model.FormName) Then
                    UserOperateMag.SetActCloseTime(_model)
                Else
                    UserOperateMag.SetActCompleteTime(_model)
                End If
            End If

            Waiter.CloseForm()

            If af IsNot Nothing Then
                af.Quit()
            End If

        Catch ex As Exception
            Log.Err("ShowNone: " + ex.ToString)
            Waiter.CloseForm()
            If af IsNot Nothing Then
                af.Quit()
            End If
        Finally
            ' As in the other end methods, this leaves the task idle no matter whether the steps
            ' above succeeded.
            af = Nothing
            _state = TaskState.OK
        End Try
    End Sub
#End Region

#Region "  提示(报告)"
    ''' <summary>
    ''' 成功（带序号）
    ''' </summary>
    ''' <param name="sn"></param>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddSuccess(sn As String, info As String, wsAndRange As String, filePath As String)
        ' Each Add* overload forwards its arguments unchanged to the shared report. The entries
        ' appear only when ShowReport ends the task.
        rpt.AddSuccess(sn, info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 成功
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddSuccess(info As String, wsAndRange As String, filePath As String)
        rpt.AddSuccess(info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 成功
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rng"></param>
    Public Shared Sub AddSuccess(info As String, rng As Excel.Range)
        rpt.AddSuccess(info, rng)
    End Sub

    ''' <summary>
    ''' 成功
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rci"></param>
    Public Shared Sub AddSuccess(info As String, rci As ReportCellInfo)
        rpt.AddSuccess(info, rci)
    End Sub

    ''' <summary>
    ''' 成功
    ''' </summary>
    Public Shared Sub AddSuccess(info As String)
        rpt.AddSuccess(info)
    End Sub

    ''' <summary>
    ''' 提示（带序号）
    ''' </summary>
    ''' <param name="sn"></param>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddTip(sn As String, info As String, wsAndRange As String, filePath As String)
        ' Tip entries take the same argument shapes as success entries: a serial number with
        ' location, a sheet-and-range text with a file path, a Range, a ReportCellInfo, or text
        ' alone.
        rpt.AddTip(sn, info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 提示
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddTip(info As String, wsAndRange As String, filePath As String)
        rpt.AddTip(info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 提示
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rng"></param>
    Public Shared Sub AddTip(info As String, rng As Excel.Range)
        rpt.AddTip(info, rng)
    End Sub

    ''' <summary>
    ''' 提示
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rci"></param>
    Public Shared Sub AddTip(info As String, rci As ReportCellInfo)
        rpt.AddTip(info, rci)
    End Sub

    ''' <summary>
    ''' 提示
    ''' </summary>
    Public Shared Sub AddTip(info As String)
        rpt.AddTip(info)
    End Sub

    ''' <summary>
    ''' 警告（带序号）
    ''' </summary>
    ''' <param name="sn"></param>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddWarning(sn As String, info As String, wsAndRange As String, filePath As String)
        ' Warning entries follow the same five shapes.
        rpt.AddWarning(sn, info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 警告
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddWarning(info As String, wsAndRange As String, filePath As String)
        rpt.AddWarning(info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 警告
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rng"></param>
    Public Shared Sub AddWarning(info As String, rng As Excel.Range)
        rpt.AddWarning(info, rng)
    End Sub

    ''' <summary>
    ''' 警告
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rci"></param>
    Public Shared Sub AddWarning(info As String, rci As ReportCellInfo)
        rpt.AddWarning(info, rci)
    End Sub

    ''' <summary>
    ''' 警告
    ''' </summary>
    Public Shared Sub AddWarning(info As String)
        rpt.AddWarning(info)
    End Sub

    ''' <summary>
    ''' 错误（带序号）
    ''' </summary>
    ''' <param name="sn"></param>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddError(sn As String, info As String, wsAndRange As String, filePath As String)
        ' Error entries follow the same five shapes. Adding errors does not end the task, so a
        ' closing method must still be called.
        rpt.AddError(sn, info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 错误
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="wsAndRange"></param>
    ''' <param name="filePath"></param>
    Public Shared Sub AddError(info As String, wsAndRange As String, filePath As String)
        rpt.AddError(info, wsAndRange, filePath)
    End Sub

    ''' <summary>
    ''' 错误
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rng"></param>
    Public Shared Sub AddError(info As String, rng As Excel.Range)
        rpt.AddError(info, rng)
    End Sub

    ''' <summary>
    ''' 错误
    ''' </summary>
    ''' <param name="info"></param>
    ''' <param name="rci"></param>
    Public Shared Sub AddError(info As String, rci As ReportCellInfo)
        rpt.AddError(info, rci)
    End Sub

    ''' <summary>
    ''' 错误
    ''' </summary>
    Public Shared Sub AddError(info As String)
        ' Text-only error entry with no location attached.
        rpt.AddError(info)
    End Sub
#End Region

End Class
