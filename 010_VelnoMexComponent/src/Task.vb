' Runs one user-facing task at a time using only shared state. Prepare claims the task slot and
' records a usage entry. Start switches the task to running, optionally enters an AppFast mode and
' opens the progress waiter. AddDealCount advances the progress, and one of ShowReport, ShowError
' or ShowNone ends the task and frees the slot. Between Prepare and an ending call, a second
' Prepare shows a message and returns False. The input and message helpers hide the waiter and the
' active form while a dialog is open and restore them afterwards, and the Add* overloads collect
' entries into one Report that is shown at the end.
Imports VelnoMex.Utils
Imports VelnoMex.Constant
Imports Newtonsoft.Json
Imports Microsoft.Office.Interop.Excel

Imports System.IO
Imports VelnoMex.Native

Public Class Task
	''' <summary>
	''' The form that launched the task, or Nothing when the task came from a ribbon button alone.
	''' The input helpers hide and restore it around dialogs, and Prepare hands it to the report.
	''' </summary>
	Private Shared activeForm As MyForm = Nothing
	Private Shared ribbonTabBtnId As String = ""
	''' <summary>
	''' Usage record for the current task. The ending methods stamp it with a close time when it has
	''' no form name, and with a completion time otherwise.
	''' </summary>
	Private Shared currUserActModel As FunActModel = Nothing
	Private Shared taskTitle As String = ""
	''' <summary>
	''' Lifecycle of the task: Ready after Prepare, Runing after Start, and None again once any
	''' ending method finishes.
	''' </summary>
	Private Shared taskState As Action = Action.None
	''' <summary>
	''' Set by Start only for AppFastType.Normal or All. The ending methods call Quit on it and then
	''' clear it.
	''' </summary>
	Private Shared app_fast_all As AppFast = Nothing
	''' <summary>
	''' A single Report reused across tasks. Prepare calls Init on it rather than creating a new
	''' one.
	''' </summary>
	Private Shared taskReport As Report = New Report
	Public Shared Property Prompt As String = ""

	''' <summary>
	''' The value is returned as Object because the Action enum is private to the class.
	''' </summary>
	Public Shared ReadOnly Property State As Object
		Get
			Return taskState
		End Get
	End Property

	Public Shared ReadOnly Property IsRunning As Boolean
		Get
			' Ready counts as running too, so a task that was prepared but never started still
			' blocks the next Prepare until an ending method runs.
			Return taskState <> Action.None
		End Get
	End Property

	''' <summary>
	''' 准备，组件内置
	''' </summary>
	''' <param name="title"></param>
	''' <returns></returns>
	Public Shared Function Prepare(title As String, funForm As MyForm, tabName As String, ribbonBtnId As String) As Boolean
		If IsRunning Then
			MSGTT(Lang.GetString(25456), MsgBoxStyle.Information, Lang.GetString(10908))
			Return False
		End If
		' The IsRunning guard comes before any shared field is overwritten, so a rejected Prepare
		' leaves the current task untouched.
		taskState = Action.Ready
		activeForm = funForm
		ribbonTabBtnId = ribbonBtnId
		taskTitle = title
		Prompt = ""
		' Clears the AppFast left by a previous task. If Start is later called with a type other
		' than Normal or All, this stays Nothing and the ending methods skip Quit.
		app_fast_all = Nothing
		taskReport.Init(activeForm)
		' Without a form, a new usage entry keyed by the ribbon button id is created. With a form,
		' the form's own usage model is reused and tagged with the form name and tab.
		If funForm Is Nothing Then
			currUserActModel = UserOperateMag.AddNewAct(ribbonBtnId, Now)
		Else
			currUserActModel = funForm.UserActModel
			UserOperateMag.SetFormAct(currUserActModel, funForm.Name, tabName, Now)
		End If
		Return True

	End Function

	''' <summary>
	''' 输入单元格区域，可能会改变Selection
	''' </summary>
	''' <param name="prompt"></param>
	''' <param name="title"></param>
	''' <param name="defaultTxt"></param>
	''' <param name="type"></param>
	''' <returns></returns>
	Public Shared Function InputRange(prompt As String, Optional title As String = "", Optional defaultTxt As String = "", Optional type As Integer = 8) As Range
		' The current visibility of the waiter and the form is captured here and restored in
		' Finally, even if the input box throws.
		Dim showWaiter As Boolean = Not Waiter.IsStop
		If showWaiter Then Waiter.SetVisible(False)

		Dim formVisible As Boolean = True
		If activeForm IsNot Nothing Then
			formVisible = activeForm.Visible
			activeForm.Visible = False
		End If
		Dim rt As Range = Nothing
		Try
			' With the default type 8 the input box returns a Range, or the Boolean False when the
			' user cancels.
			Dim o As Object = GLB.xlApp.InputBox(prompt, title, defaultTxt, Type:=type)

			' The type name is checked first because a Range can't be compared with False. A
			' Boolean result leaves rt as Nothing, and any other result is assigned as the range.
			If o.GetType().Name = GetType(Boolean).Name Then
				If o = False Then
					rt = Nothing
				End If
			Else
				rt = o
			End If
			Return rt
		Catch ex As Exception
			' An exception is only logged; control then reaches the final Return, which gives
			' Nothing.
			Log.Info(ex.ToString())
		Finally
			If activeForm IsNot Nothing Then
				activeForm.Visible = formVisible
			End If
			If showWaiter Then Waiter.SetVisible(True)
		End Try
		Return rt
	End Function

	''' <summary>
	''' The caller's input is overwritten only when InputHelper reports success, and the return
	''' value mirrors that. On False the caller's value is unchanged.
	''' </summary>
	Public Shared Function InputInt(prompt As String, title As String, ByRef input As Integer) As Boolean
		Dim returnFalse As Boolean = False

		If Not Waiter.IsStop Then Waiter.SetVisible(False)

		Dim formVisible As Boolean
		If activeForm IsNot Nothing Then
			formVisible = activeForm.Visible
			activeForm.Visible = False
		End If

		Dim t As Integer = 0
		If InputHelper.InputInt(t, prompt, title) Then
			input = t
			returnFalse = True
		End If
		If activeForm IsNot Nothing Then
			activeForm.Visible = formVisible
		End If
		If Not Waiter.IsStop Then Waiter.SetVisible(True)
		Return returnFalse
	End Function

	''' <summary>
	''' Follows the same hide, ask and restore sequence as InputInt, but for a string value.
	''' </summary>
	Public Shared Function InputText(prompt As String, title As String, ByRef input As String) As Boolean
		Dim returnFalse As Boolean = False
		If Not Waiter.IsStop Then Waiter.SetVisible(False)

		Dim formVisible As Boolean
		If activeForm IsNot Nothing Then
			formVisible = activeForm.Visible
			activeForm.Visible = False
		End If

		Dim t As String = ""
		If InputHelper.InputText(t, prompt, title) Then
			input = t
			returnFalse = True
		End If
		If activeForm IsNot Nothing Then
			activeForm.Visible = formVisible
		End If
		If Not Waiter.IsStop Then Waiter.SetVisible(True)
		Return returnFalse
	End Function

	''' <summary>
	''' 替换MsgBox，有统一样式
	''' </summary>
	Public Shared Function MSGTT(prompt As String, Optional buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional title As String = "办公助手") As MsgBoxResult
		If Not Waiter.IsStop Then Waiter.SetVisible(False)

		' MsgBox is modal, so the waiter stays hidden until the user answers.
		Dim t = MsgBox(prompt, buttons, title)
		If Not Waiter.IsStop Then Waiter.SetVisible(True)
		Return t

	End Function

	''' <summary>
	''' 开始执行
	''' </summary>
	Public Shared Sub Start(setAppFast As AppFastType, totalCount As Long)
		' The waiter form is shown only when the total exceeds GLB.WaitShowMinCount. This overload
		' turns off both percentages and the cancel button.
		Dim showWaitForm As Boolean = totalCount > GLB.WaitShowMinCount
		Start(setAppFast, showWaitForm, totalCount, False, False)
	End Sub

	Public Shared Sub Start(setAppFast As AppFastType, showWaitForm As Boolean, showCancel As Boolean)
		' Passes a total of 0, which makes AddDealCount skip every progress update.
		Start(setAppFast, showWaitForm, 0, False, showCancel)
	End Sub

	'开始执行
	Public Shared Sub Start(setAppFast As AppFastType, showWaitForm As Boolean, totalCount As Long, showPercents As Boolean, showCancel As Boolean)
		taskState = Action.Runing
		' Elapsed time is measured from Start, not from Prepare.
		taskReport.RestartTick()
		If setAppFast = AppFastType.Normal Then
			app_fast_all = New AppFast(False)
			app_fast_all.Enter()
		ElseIf setAppFast = AppFastType.All Then
			app_fast_all = New AppFast(True)
			app_fast_all.Enter()
		End If
		taskReport.TotalCount = totalCount
		Waiter.ShowMsg(Lang.GetString(25476), taskTitle, showWaitForm, totalCount, showPercents, showCancel)
		' DoEvents lets the waiter paint before the caller starts its long work on this thread.
		System.Windows.Forms.Application.DoEvents()
	End Sub

	''' <summary>
	''' 统一处理重复任务完成逻辑
	''' </summary>
	''' <param name="count"></param>
	Public Shared Sub AddDealCount(Optional ByVal count As Long = 1)
		taskReport.AddDealCount(count)

		Dim dealCount = taskReport.DealCount
		Dim totalCount = taskReport.TotalCount
		'如果根本不显示，则不处理
		If totalCount > 0 Then
			' p1 and p2 are the whole percentages before and after the last item. The waiter is
			' refreshed only when a whole percent is crossed or the final item is reached. With a
			' total of 300, counts 1 and 2 both give 0 and 0, so nothing is refreshed. Count 3
			' gives p1 0 and p2 1, so the waiter updates.
			Dim p1 = CInt(Fix((dealCount - 1) / totalCount * 100))
			Dim p2 = CInt(Fix(dealCount / totalCount * 100))
			If dealCount = totalCount Or p2 > p1 Then
				Waiter.UpdateProgress(dealCount)
			End If
		End If
	End Sub


	''' <summary>
	''' 获取已经处理过的行数
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Shared Function GetDealCount() As Long
		' Any error while reading is suppressed, so the function then returns the default 0.
		On Error Resume Next
		Return taskReport.DealCount
	End Function

	Public Shared Function GetTotalCount() As Long
		On Error Resume Next
		Return taskReport.TotalCount
	End Function

	''' <summary>
	''' 用户是否单击了取消按钮
	''' </summary>
	''' <returns></returns>
	Public Shared Function IsCancel() As Boolean
		' Returns the same Waiter.IsStop flag the input helpers use to decide whether the waiter
		' is showing. ShowReport checks IsUserCancel separately.
		Return Waiter.IsStop
	End Function

	'有时需要暂时隐藏进度条
	Public Shared Sub SetVisible(b As Boolean)
		Waiter.SetVisible(b)
	End Sub

	''' <summary>
	''' 任务结束，显示结果（根据显示标记，如果有选项需要查看，则显示报告）
	''' </summary>
	Public Shared Sub ShowReport()
		' Does nothing when no task is active, so a second ending call after the first has no
		' effect.
		If taskState = Action.None Then
			Return
		End If
		Try
			' A saved backup is confirmed under the task title before the usage record is closed.
			If Backup.BakState = BakState.Saved Then Backup.Backup_DoOK(taskTitle)

			'保存使用记录
			If currUserActModel IsNot Nothing Then
				If String.IsNullOrEmpty(currUserActModel.FormName) Then
					UserOperateMag.SetActCloseTime(currUserActModel)
				Else
					UserOperateMag.SetActCompleteTime(currUserActModel)
				End If
			End If

			' A user cancel replaces whatever Prompt the task set with a fixed cancel message.
			If Waiter.IsUserCancel Then
				Prompt = Lang.GetString(25496)
			End If
			'先强制关闭Waiter，再弹窗报告，否则因进度一直显示，导致报告窗不能置前
			Waiter.CloseForm()

			If app_fast_all IsNot Nothing Then
				app_fast_all.Quit()    '关闭新建的APP
			End If

			taskReport.Msg = Prompt
			taskReport.ShowReportDialog()

		Catch ex As Exception
			' On an exception the waiter and AppFast are still shut down, but no report is shown.
			Log.Err(Lang.GetString(25506) + ex.ToString())
			Waiter.CloseForm()
			If app_fast_all IsNot Nothing Then
				app_fast_all.Quit()
			End If
		Finally
			' Finally always clears AppFast and resets the state to None, so the next Prepare can
			' succeed even after a failure here.
			app_fast_all = Nothing
			taskState = Action.None
		End Try
	End Sub

	''' <summary>
	''' 任务出现错误，显示错误信息（标准弹窗）
	''' </summary>
	''' <param name="prompt"></param>
	''' <param name="buttons"></param>
	''' <param name="title"></param>
	Public Shared Sub ShowError(prompt As String, Optional buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional title As String = "办公助手")
		' Runs the same ending sequence as ShowReport, except that it shows the given prompt in a
		' message box instead of the report and does not check for a user cancel.
		If taskState = Action.None Then
			Return
		End If
		Try
			If Backup.BakState = BakState.Saved Then Backup.Backup_DoOK(taskTitle)

			'保存使用记录
			If currUserActModel IsNot Nothing Then
				If String.IsNullOrEmpty(currUserActModel.FormName) Then
					UserOperateMag.SetActCloseTime(currUserActModel)
				Else
					UserOperateMag.SetActCompleteTime(currUserActModel)
				End If
			End If

			Waiter.CloseForm()

			If app_fast_all IsNot Nothing Then
				app_fast_all.Quit()    '关闭新建的APP
			End If
			' The message box is shown only after the waiter has been closed.
			MSGTT(prompt, buttons, title)
		Catch ex As Exception
			Log.Err(Lang.GetString(25546) + ex.ToString())
			Waiter.CloseForm()
			If app_fast_all IsNot Nothing Then
				app_fast_all.Quit()
			End If
		Finally
			app_fast_all = Nothing
			taskState = Action.None
		End Try
	End Sub

	''' <summary>
	''' 已有方式显示内容，不需要再显示
	''' </summary>
	Public Shared Sub ShowNone()
		' For tasks that already displayed their own result: it only confirms the backup, closes
		' the usage record and shuts down the waiter and AppFast.
		If taskState = Action.None Then
			Return
		End If
		Try
			If Backup.BakState = BakState.Saved Then Backup.Backup_DoOK(taskTitle)

			'保存使用记录
			If currUserActModel IsNot Nothing Then
				If String.IsNullOrEmpty(currUserActModel.FormName) Then
					UserOperateMag.SetActCloseTime(currUserActModel)
				Else
					UserOperateMag.SetActCompleteTime(currUserActModel)
				End If
			End If

			Waiter.CloseForm()

			If app_fast_all IsNot Nothing Then
				app_fast_all.Quit()    '关闭新建的APP
			End If
		Catch ex As Exception
			Log.Err(Lang.GetString(25582) + ex.ToString())
			Waiter.CloseForm()
			If app_fast_all IsNot Nothing Then
				app_fast_all.Quit()
			End If
		Finally
			app_fast_all = Nothing
			taskState = Action.None
		End Try
	End Sub

	''' <summary>
	''' 统一记录各种报告信息
	''' </summary>
	''' <param name="info"></param>
	''' <param name="wsAndRange"></param>
	''' <param name="filePath"></param>
	Public Shared Sub AddSuccess(sn As String, info As String, wsAndRange As String, filePath As String)
		' Each Add* overload forwards straight to the shared report. An entry added before Prepare
		' lands in the report that Prepare will next Init.
		taskReport.AddSuccess(sn, info, wsAndRange, filePath)
	End Sub
	Public Shared Sub AddSuccess(info As String, wsAndRange As String, filePath As String)
		taskReport.AddSuccess(info, wsAndRange, filePath)
	End Sub

	Public Shared Sub AddSuccess(info As String, rng As Range)
		taskReport.AddSuccess(info, rng)
	End Sub
	Public Shared Sub AddSuccess(info As String, rci As ReportCellInfo)
		taskReport.AddSuccess(info, rci)
	End Sub
	Public Shared Sub AddSuccess(info As String)
		taskReport.AddSuccess(info)
	End Sub
	Public Shared Sub AddTip(sn As String, info As String, wsAndRange As String, filePath As String)
		taskReport.AddTip(sn, info, wsAndRange, filePath)
	End Sub
	Public Shared Sub AddTip(info As String, wsAndRange As String, filePath As String)
		taskReport.AddTip(info, wsAndRange, filePath)
	End Sub

	Public Shared Sub AddTip(info As String, rng As Range)
		taskReport.AddTip(info, rng)
	End Sub
	Public Shared Sub AddTip(info As String, rci As ReportCellInfo)
		taskReport.AddTip(info, rci)
	End Sub
	Public Shared Sub AddTip(info As String)
		taskReport.AddTip(info)
	End Sub
	Public Shared Sub AddWarning(sn As String, info As String, wsAndRange As String, filePath As String)
		taskReport.AddWarning(sn, info, wsAndRange, filePath)
	End Sub
	Public Shared Sub AddWarning(info As String, wsAndRange As String, filePath As String)
		taskReport.AddWarning(info, wsAndRange, filePath)
	End Sub

	Public Shared Sub AddWarning(info As String, rng As Range)
		taskReport.AddWarning(info, rng)
	End Sub
	Public Shared Sub AddWarning(info As String, rci As ReportCellInfo)
		taskReport.AddWarning(info, rci)
	End Sub

	Public Shared Sub AddWarning(info As String)
		taskReport.AddWarning(info)
	End Sub
	Public Shared Sub AddError(sn As String, info As String, wsAndRange As String, filePath As String)
		taskReport.AddError(sn, info, wsAndRange, filePath)
	End Sub
	Public Shared Sub AddError(info As String, wsAndRange As String, filePath As String)
		taskReport.AddError(info, wsAndRange, filePath)
	End Sub

	Public Shared Sub AddError(info As String, rng As Range)
		taskReport.AddError(info, rng)
	End Sub
	Public Shared Sub AddError(info As String, rci As ReportCellInfo)
		taskReport.AddError(info, rci)
	End Sub

	Public Shared Sub AddError(info As String)
		taskReport.AddError(info)
	End Sub

	Private Enum Action
		''' <summary>
		''' Because None is 2 and Ready is 0, the default value of an Action is Ready; the taskState
		''' field sets None explicitly.
		''' </summary>
		None = 2
		Ready = 0
		Runing = 1
	End Enum

End Class

''' <summary>
''' Holds one report line as public fields: its level, sn, text, range text and file path.
''' </summary>
Public Class ReportMessageItem
	Public lv As ReportMsgType
	Public sn As String
	Public info As String
	Public range As String
	Public file As String

End Class
