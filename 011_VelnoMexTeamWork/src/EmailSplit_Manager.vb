' Hosts an EmailSplit_Pane in one Excel custom task pane that a ribbon toggle button shows and
' hides. ExcelSplit_Click records that the button was used and passes the pressed state to
' Pane_Show2007. That method either creates the pane docked on the right or hides it.
' Pane_VisibleChanged refreshes the button and initialises the control each time the pane appears.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Tools
Imports System.Reflection
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Component

Module EmailSplit_Manager

	Dim m_Pane As CustomTaskPane = Nothing
	Dim bClickedOnce As Boolean = False
	Dim m_bEvent As Boolean = False

	Public Function ExcelSplit_RetPressed() As Boolean

		' Before the first click the button reports unpressed whatever the pane's state.
		If bClickedOnce = False Then
			Return False
		Else
			If m_Pane IsNot Nothing Then
				Return m_Pane.Visible
			End If
		End If
		Return False
	End Function

	Public Function ExcelSplit_Click(ByVal pressed As Boolean)
		On Error Resume Next
		bClickedOnce = True
		Pane_Show2007(pressed)
	End Function


	Private Sub Pane_VisibleChanged(ByVal sender As Object, ByVal e As EventArgs)
		' Invalidating the button makes the ribbon call ExcelSplit_RetPressed again, so the
		' pressed state also follows the pane when the user closes it.
		GLB.xlRibbonUI.InvalidateControl("btn_Email_Split")
		If m_Pane IsNot Nothing Then
			If m_Pane.Visible Then
				Dim ctl As EmailSplit_Pane = CustomPanesMag.GetUserControl(m_Pane)
				ctl.DoInit()
			End If
		End If
	End Sub
	''' <summary>
	''' Showing disposes any existing pane and builds a new one, so at most one exists. Hiding keeps
	''' the pane until the next show.
	''' </summary>
	Private Function Pane_Show2007(ByVal bRuning As Boolean)
		On Error Resume Next

		If bRuning Then
			'只支持一个窗体
			If m_Pane Is Nothing Then
			Else
				m_Pane.Dispose()
				m_Pane = Nothing
			End If


			Dim ctl As New EmailSplit_Pane
			' A workbook is added when none is open, so ActiveWindow exists to attach the pane to.
			If GLB.xlApp.ActiveWorkbook Is Nothing Then
				GLB.xlApp.Workbooks.Add()
			End If
			m_Pane = CustomPanesMag.AddPane(ctl, "邮件拆分发送", GLB.xlApp.ActiveWindow)
			m_Pane.DockPosition = MsoCTPDockPosition.msoCTPDockPositionRight
			' The handler is attached before Visible is set, so the first show already runs DoInit
			' and the ribbon refresh.
			AddHandler m_Pane.VisibleChanged, AddressOf Pane_VisibleChanged
			m_Pane.Visible = True
			m_Pane.Width = 250

		Else
			If m_Pane Is Nothing Then
				Return Nothing
			Else
				m_Pane.Visible = False
			End If
		End If
	End Function

	Private Sub Xl_WindowActivate(ByVal Wb As Excel.Workbook, ByVal wn As Excel.Window)
		On Error Resume Next

	End Sub
	Private Sub XL_SheetSelectionChange(ByVal sh As Object, ByVal target As Excel.Range)
		On Error Resume Next
	End Sub
	Private Sub XL_SheetActivate(ByVal sh As Object)
		On Error Resume Next
	End Sub
	Private Sub XL_NewWorkbook(ByVal Wb As Excel.Workbook)
	End Sub
	Private Sub XL_WorkbookOpen(ByVal Wb As Excel.Workbook)
	End Sub
	Private Sub XL_WorkbookActivate(ByVal wb As Excel.Workbook)
		On Error Resume Next

	End Sub
	Private Sub XL_WorkbookDeactivate(ByVal Wb As Excel.Workbook)
	End Sub
	Private Sub XL_WorkbookBeforeSave(ByVal wb As Excel.Workbook, ByVal SaveAsUI As Boolean, ByRef cancel As Boolean)
	End Sub

	Private Sub XL_WorkbookBeforeClose(ByVal wb As Excel.Workbook, ByRef cancel As Boolean)
	End Sub
End Module
