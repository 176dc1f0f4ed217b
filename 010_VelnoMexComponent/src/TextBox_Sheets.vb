' A WinForms user control that holds a list of Excel worksheets and shows them in a read-only
' combo box with a tooltip. Init fills the list from one sheet, and InitByWb fills it from every
' sheet of a workbook. The button opens SheetsSelectForm to replace the list, after which both
' change events fire. ReloadSheets rebuilds the display whenever the list changes, and GetSheets
' returns that same list.
Imports VelnoMex.Component.ControlHelper
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Excel = Microsoft.Office.Interop.Excel

Public Class TextBox_Sheets
	Public Sub New()
		InitializeComponent()
	End Sub

	''' <summary>
	''' 当前控件选中的值
	''' </summary>
	''' <remarks></remarks>
	Private lstWS As List(Of Excel.Worksheet) = Nothing

	Public Sub Init(ByVal ws As Excel.Worksheet)
		If ws Is Nothing Then Return

		' A new list is made on each call, so earlier selections are dropped rather than merged.
		lstWS = New List(Of Excel.Worksheet)

		lstWS.Add(ws)

		ReloadSheets()
	End Sub

	Public Sub InitByWb(ByVal wb As Excel.Workbook)
		If wb Is Nothing Then Return

		lstWS = New List(Of Excel.Worksheet)

		For Each oWS As Excel.Worksheet In wb.Worksheets
			lstWS.Add(oWS)
		Next

		ReloadSheets()
	End Sub

	''' <summary>
	''' 修改工作表后
	''' </summary>
	''' <param name="sender"></param>
	''' <param name="e"></param>
	Public Event SheetChanged(ByVal sender As Object, ByVal e As EventArgs)

	''' <summary>
	''' 同 SheetChanged（选定的工作表改变后）
	''' </summary>
	Public Event SheetselectedChanged(ByVal sender As Object, ByVal e As EventArgs)

	Private Sub TextBox_Sheets_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Me.btnSheet.Image = My.Resources.Icons.icon_ws
		' The control's height follows the inner panel, so it shows as a single-line box.
		Me.Height = Panel1.Height

		VelnoMex.Utils.ControlHelper.ComboBoxHelper.SetComboBoxUI(cbSheet)
	End Sub

	''' <summary>
	''' 获取选定的工作表
	''' </summary>
	''' <returns></returns>
	Public Function GetSheets() As List(Of Excel.Worksheet)
		On Error Resume Next

		Return lstWS
	End Function

	Public Function GetSelectedAllWorkSheets() As List(Of Excel.Worksheet)
		Return GetSheets()
	End Function
	Private Sub SelectWS()
		Using frmWs As New SheetsSelectForm
		frmWs.StartPosition = FormStartPosition.CenterParent
		frmWs.lstWs = lstWS

		If frmWs.ShowDialog() = DialogResult.OK Then
			' The list is replaced only on OK; cancelling keeps the previous sheets and raises no
			' events.
			lstWS = frmWs.lstWs
			ReloadSheets()

			RaiseEvent SheetChanged(Me, New System.EventArgs)
			RaiseEvent SheetselectedChanged(Me, New System.EventArgs)
		End If
		End Using

	End Sub

	Private Sub ReloadSheets()
		Dim _sheets As String = ""
		Dim sSheetsOtherCount As String = ""

		Me.cbSheet.Items.Clear()
		If lstWS IsNot Nothing Then

			' Example: three sheets give the suffix "  [共3张表]", while one sheet gives none.
			sSheetsOtherCount = If(lstWS.Count <= 1, "", "  [共" & lstWS.Count.ToString & "张表]")

			For Each ws As Excel.Worksheet In lstWS
				Dim sSheetFullName As String = "'" + ws.Parent.Name + "'[" + ws.Name

				_sheets &= If(_sheets = "", "", vbCrLf) & sSheetFullName

				Me.cbSheet.Items.Add(sSheetFullName)
			Next

			' The count suffix goes only on the first item, which is the one displayed because
			' index 0 is selected next.
			Me.cbSheet.Items(0) = Me.cbSheet.Items(0).ToString & sSheetsOtherCount

			cbSheet.SelectedIndex = 0
		End If

		' The tooltip lists each sheet on its own line, followed by the count suffix; with no list
		' it is set to an empty string.
		ToolTip1.SetToolTip(Me.cbSheet, _sheets & sSheetsOtherCount)
	End Sub

	Private Sub btnSheet_Click(sender As Object, e As EventArgs) Handles btnSheet.Click
		SelectWS()
	End Sub

	Private Sub cbSheet_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbSheet.KeyPress
		' Swallowing every key press stops the user from typing into the box.
		e.Handled = True
	End Sub

	Private Sub cbSheet_Click(sender As Object, e As EventArgs) Handles cbSheet.Click
		' With no list yet, a click opens the selection dialog instead of the drop-down.
		If Me.lstWS IsNot Nothing Then
			Me.cbSheet.DroppedDown = True
		Else
			btnSheet_Click(Me.btnSheet, e)
		End If
	End Sub

	Private Sub TextBox_Sheets_Resize(sender As Object, e As EventArgs) Handles Me.Resize
		' Keeps the button 23 pixels from the right edge as the control resizes.
		Me.btnSheet.Location = New Point(Me.Width - 23, 1)
	End Sub

	Private Sub cbSheet_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cbSheet.SelectionChangeCommitted
		' The drop-down is only for viewing, so any pick snaps back to the first item that carries
		' the summary.
		If Me.cbSheet.SelectedIndex > 0 Then
			Me.cbSheet.SelectedIndex = 0
		End If
	End Sub

End Class
