Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.ComponentModel

''' <summary>
''' MyForm
''' A windows form base class for intercept some behavior of windows form
''' </summary>
Public Class MyForm

	Public BtnID As String = ""

	Public UserActModel As FunActModel = Nothing

	''' <summary>
	''' 创建参数
	''' </summary>
	Protected Overrides ReadOnly Property CreateParams() As CreateParams
		Get
			Dim cp = MyBase.CreateParams
			If Not DesignMode Then
				cp.ExStyle = cp.ExStyle Or &H2000000
			End If
			Return cp
		End Get
	End Property

	''' <summary>
	''' 计时器
	''' </summary>
	Private ReadOnly tmr As New Timer
	''' <summary>
	''' 计时器秒速
	''' </summary>
	Private StepSecond As Integer = 5
	''' <summary>
	''' 执行多少次方法
	''' </summary>
	Private LoopTime As Integer = 0
	''' <summary>
	''' 初始化新手标题组件
	''' </summary>
	Private ntForm As NoviceTip_Form
	Private Shared _subKeyWord As String = i18n.GetTranslation("$CatelogName_NewUser")

	Public Sub New()
		InitializeComponent()
		' The caption help button only appears when both the minimize and maximize boxes are off,
		' so keep these two False while HelpButton is True.
		MaximizeBox = False
		MinimizeBox = False
		HelpButton = True ' set to true will display the help button and make a question mark. ^.^
		FormBorderStyle = FormBorderStyle.FixedSingle
		StartPosition = FormStartPosition.CenterScreen
		ShowInTaskbar = True
	End Sub

	Protected Overrides Sub OnLoad(e As EventArgs)
		MyBase.OnLoad(e)

		' 记录窗体的加载
		If UserActModel Is Nothing Then
			' A record is created only if none was assigned, so a caller that sets UserActModel
			' before showing the form keeps its own record, and FormClosing stamps the close time
			' on that same record.
			UserActModel = UserOperateMag.AddNewFormAct(Name, "", DateTime.Now)
		End If
	End Sub

	''' <summary>
	''' 窗体shown事件
	''' </summary>
	''' <param name="sender">sender</param>
	''' <param name="e">e</param>
	Private Sub Form_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
		Try
			If DesignMode = False Then
				AddHandler tmr.Tick, AddressOf Timer1_Tick
				tmr.Interval = 250
				tmr.Start()

				' Saved layout is applied in Shown, after the form is visible, and any failure is
				' only logged so a bad saved setting never stops the form from opening.
				If UserFormSettingMag.IsAutoSaveUserFormSetting Then
					UserFormSettingMag.LoadCtrlInfo(Me)
				End If
			End If

		Catch ex As Exception
			Log.Err(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' 窗体close事件
	''' </summary>
	''' <param name="sender">sender</param>
	''' <param name="e">e</param>
	Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

		' The tip's timer and window go with the form.
		StopTip()

		' 记录窗体的关闭
		If UserActModel IsNot Nothing Then
			UserOperateMag.SetActCloseTime(UserActModel)
		End If

		' 自动保存传入窗体的设置
		If DesignMode = False Then
			If UserFormSettingMag.IsAutoSaveUserFormSetting Then
				UserFormSettingMag.SaveCtrlInfo(Me)
			End If
		End If
	End Sub

	''' <summary>
	''' 启用窗体按键预览，以便响应 F1 帮助
	''' </summary>
	''' <param name="sender">sender</param>
	''' <param name="e">e</param>
	Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		If DesignMode = False Then
			' Without KeyPreview, F1 pressed while a child control has focus would never reach the
			' form's KeyDown.
			KeyPreview = True
		End If
	End Sub

	''' <summary>
	''' 当任意窗口快捷键是：F1 时，打开该窗体相关文档
	''' </summary>
	''' <param name="sender">sender</param>
	''' <param name="e">e</param>
	Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
		If e.KeyCode = Keys.F1 Then
			' The form Name is the help key; the help button uses the same key, so both open the
			' same document.
			Dim strActName = Name

			Tip.GoToHelpLink(strActName)
		End If
	End Sub

	''' <summary>
	''' 添加全局Help按钮事件
	''' </summary>
	''' <param name="e">e</param>
	Protected Overrides Sub OnHelpButtonClicked(e As CancelEventArgs)
		MyBase.OnHelpButtonClicked(e)
		Dim strActName = Name
		Tip.GoToHelpLink(strActName)
	End Sub

	''' <summary>
	''' 定时事件
	''' </summary>
	''' <param name="sender">sender</param>
	''' <param name="e">e</param>
	Private Sub Timer1_Tick(sender As Object, e As EventArgs)
		' Stops when the form was disposed without closing, or the user closed the tip with one of
		' its buttons.
		If IsDisposed OrElse (ntForm IsNot Nothing AndAlso ntForm.IsDisposed) Then
			StopTip()
			Return
		End If
		If ntForm Is Nothing Then
			ShownntForm()
			If ntForm Is Nothing Then
				tmr.Stop()
				Return
			End If
		End If
		' The text is refreshed on every fourth tick, starting with the first tick, because
		' LoopTime starts at 0.
		If LoopTime Mod 4 = 0 Then
			ForeachControls(ntForm.Controls(0))
		End If
		LoopTime += 1
	End Sub

	''' <summary>
	''' 遍历窗体控件
	''' </summary>
	''' <param name="allControls">allControls</param>
	Private Sub ForeachControls(allControls As Control)
		For Each mControl As Control In allControls.Controls
			If TypeOf mControl Is Button Then
				' This matches the Name given to NoviceTip's btnIKnow, not its field name, so
				' renaming that button stops the countdown text.
				If mControl.Name = "btnNoptice" Then
					mControl.Text = Me.Text + CStr(StepSecond) + "秒"
				End If
			End If
		Next
		If StepSecond < 0 Then
			StopTip()
			Dim strOpenTimes As Object = AppSettingHelper.GetValue(_subKeyWord, "窗体打开次数", CatelogType.UserType, "")
			If strOpenTimes Is "" Then
				strOpenTimes = 0
			End If
			strOpenTimes = CInt(strOpenTimes)
			' The flag entry is written once the stored count is 2 or more, and the count keeps
			' rising after that.
			If strOpenTimes >= 2 Then
				AppSettingHelper.SetValue(_subKeyWord, "窗体打开次数", "窗体打开次数", "TRUE")
			End If
			strOpenTimes = strOpenTimes + 1

			AppSettingHelper.SetValue(_subKeyWord, "窗体打开次数", CatelogType.UserType, CStr(strOpenTimes))
		End If
		' With a 250 ms interval, 250 * 4 / 1000 = 1, so each update takes one second off the
		' count, matching the four ticks that have passed.
		StepSecond -= tmr.Interval * 4 / 1000
	End Sub

	''' <summary>
	''' Stops the tip's timer and closes the tip window, if one is open.
	''' </summary>
	Private Sub StopTip()
		tmr.Stop()
		If ntForm IsNot Nothing Then ntForm.Close()
		ntForm = Nothing
	End Sub

	''' <summary>
	''' 窗体右上角显示
	''' </summary>
	Private Sub ShownntForm()

		Dim strOpenTimes As Object = AppSettingHelper.GetValue(_subKeyWord, "窗体打开次数", CatelogType.UserType, "")
		If strOpenTimes Is "" Then
			strOpenTimes = 0
		End If
		strOpenTimes = CInt(strOpenTimes)
		' The tip is shown only while ReadShowTip allows it and fewer than 300 openings are
		' stored.
		If ReadShowTip() And strOpenTimes < 300 Then
			Dim rect As Rectangle = Me.RectangleToScreen(Me.Bounds)
			rect.Location = Me.Location
			ntForm = New NoviceTip_Form(125, True, rect, Me.Location.X, Me.Location.Y)
			ntForm.TopMost = True '设置win加载在最上面
			ntForm.Show()
		End If
	End Sub

	''' <summary>
	''' 是否显示小贴士
	''' </summary>
	''' <returns></returns>
	Public Shared Function ReadShowTip() As Boolean
		Try
			Dim valueStr As String = AppSettingHelper.GetValue(_subKeyWord, "窗体打开次数", "窗体打开次数", "")
			' An empty setting means the tip has never been turned off, while a value that does
			' not parse as Boolean is logged and hides the tip.
			If valueStr = "" Then '默认要显示
				Return True
			End If
			Dim value As Boolean = Convert.ToBoolean(valueStr)
			Return value
		Catch ex As Exception
			Log.Err("获取新手引导配置信息失败" & ex.ToString)
			Return False
		End Try
	End Function

End Class
