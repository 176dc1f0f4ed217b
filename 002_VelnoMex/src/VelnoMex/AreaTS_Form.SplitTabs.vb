' Splits the cells of an Excel range into groups and lays each group out across a list of output
' lists; the click handlers for two more tabs check the input and output cells and pass the work
' to SingleColToRow. SplitByRow and SplitByCol read the range once, walk it row-first or
' column-first, and send each cell to one split strategy chosen by AreaKind. The strategies share
' a running index that names which output list gets the next value. Each strategy either adds the
' value at that index, or closes the group by padding the remaining lists with Nothing and
' resetting the index, so the lists stay aligned one slot per group. UpdateComment records where a
' source cell landed, and ListToArray turns the lists into a two-dimensional array indexed from 1.
Option Compare Text
Imports System.Text.RegularExpressions
Imports VelnoMex.Component
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class AreaTS_Form
	Inherits Component.MyForm


	'按行截取值
	Private Function SplitByRow(ByVal rng As Microsoft.Office.Interop.Excel.Range, ByVal opt As AreaSetting, ByRef lstComm As List(Of String())) As List(Of List(Of Object))
		' Starts with one empty output list so the strategies can always read lst(idx - 1) when
		' they add the next list.
		Dim lst As New List(Of List(Of Object)) From {New List(Of Object)}
		Dim oValue As Object = Nothing
		' Position of the next value within the current group; each strategy may reset it, and it
		' is advanced after every processed cell, including cells that raised an error.
		Dim lstX As Long = 0
		' Text of the previous processed cell, used only by the length mode; it is Nothing until
		' the first processed cell, so the first value never starts a new group.
		Dim oPrevLen As String = Nothing
		'转换坐标
		Dim sArea As String = rng.Address(False, False)
		Dim sWsName As String
		Dim sAreaData As New SingleAreaDatar()
		' All values are read once; later lookups use sAreaData.data with the same 1-based row and
		' column indexes.
		sAreaData.Read(rng, False)

		'行方向
		For i As Integer = 1 To sAreaData.rows
			'列
			For j As Integer = 1 To sAreaData.cols
				Task.AddDealCount(1)
				' Returning Nothing on cancel makes ListToArray return Nothing as well.
				If Task.IsCancel() Then Return Nothing
				Try
					oValue = sAreaData.data(i, j)
					'去空
					If opt.IgnoreBlank And String.IsNullOrEmpty(oValue?.ToString()) Then
						' Skipping here also skips the index increment, so ignored blanks take no
						' position in a group; when IgnoreBlank is on, SplitByBlank never receives
						' a blank cell.
						Continue For
					End If
					If ExcelErrorHelper.IsError(sAreaData.data(i, j)) Then
						' Error values in the cached data are replaced by Value2 read from the
						' live cell.
						oValue = rng.Cells(i, j).Value2
					End If
					' This address is the key that UpdateComment matches against the first element
					' of each comment record.
					sWsName = RangeHelper.GenerateCellAddress(sArea, i, j, True)
					Select Case opt.AreaKind
						Case 1
							SplitByCount(oValue, lst, opt, lstX, sWsName, lstComm)
						Case 0
							SplitByBlank(oValue, lst, lstX, sWsName, lstComm)
						Case -1
							SplitByContain(oValue, lst, opt, lstX, sWsName, lstComm)
						Case -2
							SplitByPosition(oValue, lst, opt, lstX, sWsName, lstComm)
						Case -3
							SplitByLength(oValue, lst, oPrevLen, lstX, sWsName, lstComm)
							' Updated after the call so that SplitByLength compares against the
							' preceding cell, not the current one.
							oPrevLen = If(oValue?.ToString(), "")
					End Select
				Catch ex As Exception
					' The warning carries the cell address and file path, and processing continues
					' with the next cell.
					Task.AddWarning(ResText.FormatArray(LangText.谨慎运行(), "发生错误#0", New Object() {ex.Message}), sAreaData.GetReportWsCellAddress(i, j), sAreaData.GetReportFilePath())
				End Try
				lstX += 1
			Next
		Next
		Return lst
	End Function
	'按列截取值
	Private Function SplitByCol(ByVal rng As Microsoft.Office.Interop.Excel.Range, ByVal opt As AreaSetting, ByRef lstComm As List(Of String())) As List(Of List(Of Object))
		' Same flow as SplitByRow, except that the outer loop runs over columns, so values are
		' taken down each column before moving right.
		Dim lst As New List(Of List(Of Object)) From {New List(Of Object)}
		Dim oValue As Object = Nothing
		Dim lstX As Long = 0
		Dim oPrevLen As String = Nothing
		'转换坐标
		Dim sArea As String = rng.Address(False, False)
		Dim sWsName As String
		Dim sAreaData As New SingleAreaDatar()
		sAreaData.Read(rng, False)

		'列方向
		For j As Integer = 1 To sAreaData.cols
			'行
			For i As Integer = 1 To sAreaData.rows
				Task.AddDealCount(1)
				If Task.IsCancel() Then Return Nothing
				Try
					oValue = sAreaData.data(i, j)
					'去空
					If opt.IgnoreBlank And String.IsNullOrEmpty(oValue?.ToString()) Then
						Continue For
					End If
					If ExcelErrorHelper.IsError(sAreaData.data(i, j)) Then
						oValue = rng.Cells(i, j).Value2
					End If
					sWsName = RangeHelper.GenerateCellAddress(sArea, i, j, True)
					Select Case opt.AreaKind
						Case 1
							SplitByCount(oValue, lst, opt, lstX, sWsName, lstComm)
						Case 0
							SplitByBlank(oValue, lst, lstX, sWsName, lstComm)
						Case -1
							SplitByContain(oValue, lst, opt, lstX, sWsName, lstComm)
						Case -2
							SplitByPosition(oValue, lst, opt, lstX, sWsName, lstComm)
						Case -3
							SplitByLength(oValue, lst, oPrevLen, lstX, sWsName, lstComm)
							oPrevLen = If(oValue?.ToString(), "")
					End Select
				Catch ex As Exception
					Task.AddWarning(ResText.FormatArray(LangText.谨慎运行(), "发生错误#0", New Object() {ex.Message}), sAreaData.GetReportWsCellAddress(i, j), sAreaData.GetReportFilePath())
				End Try
				lstX += 1
			Next
		Next
		Return lst
	End Function
	'分列,按个数
	Private Sub SplitByCount(ByVal value As Object, ByRef lst As List(Of List(Of Object)), ByVal opt As FixSetting, ByRef idx As Integer, ByVal cellAddr As String, ByVal lstComm As List(Of String()))
		' Consecutive values go into lists 0 to FixCount - 1 and then wrap to list 0, so with
		' FixCount 3 the values a, b, c, d give lists [a, d], [b], [c].
		Try

			'超过个数
			If idx >= opt.FixCount Then
				For ns As Integer = idx To lst.Count - 1
					lst(ns).Add(Nothing)
				Next
				idx = 0
			End If
			If lst.Count <= idx Then
				lst.Add(New List(Of Object))
				' A new list gets Count - 1 leading Nothings, one for each earlier group, so its
				' value lines up with the current group; if lst(0) holds 3 items, the new list
				' gets 2 Nothings and the value lands at position 2.
				For ns As Integer = 0 To lst(idx - 1).Count - 2
					lst(idx).Add(Nothing)
				Next
			End If
			lst(idx).Add(value)
			'备注
			If lstComm.Count > 0 Then
				' Records the output list index and the item position of this value against the
				' source cell address.
				UpdateComment(lstComm, cellAddr, idx, lst(idx).Count - 1)
			End If

		Catch ex As Exception
			Task.AddWarning(ResText.FormatArray(LangText.谨慎运行(), "发生错误#0", New Object() {ex.Message}), cellAddr, "")
			Log.Err(Me.Name & " " & ex.ToString())
		End Try
	End Sub
	'分列,按包涵
	Private Sub SplitByContain(ByVal value As Object, ByRef lst As List(Of List(Of Object)), ByVal opt As KeySetting, ByRef idx As Integer, ByVal cellAddr As String, ByVal lstComm As List(Of String()))
		' A value matching the key starts a new group, so it becomes the next item of list 0.
		Try

			'标志+1
			If idx > 0 AndAlso IsContainMatch(opt, value) Then
				' Fills the unused lists of the closing group with Nothing; with three lists and
				' idx 1, lists 1 and 2 each get one Nothing.
				For ns As Integer = idx To lst.Count - 1
					lst(ns).Add(Nothing)
				Next
				idx = 0
			End If
			If lst.Count <= idx Then
				lst.Add(New List(Of Object))
				For ns As Integer = 0 To lst(idx - 1).Count - 2
					lst(idx).Add(Nothing)
				Next
			End If
			lst(idx).Add(value)
			'备注
			If lstComm.Count > 0 Then
				UpdateComment(lstComm, cellAddr, idx, lst(idx).Count - 1)
			End If

		Catch ex As Exception
			Task.AddWarning(ResText.FormatArray(LangText.谨慎运行(), "发生错误#0", New Object() {ex.Message}), cellAddr, "")
			Log.Err(Me.Name & " " & ex.ToString())
		End Try
	End Sub
	'分列,按位置
	Private Sub SplitByPosition(ByVal value As Object, ByRef lst As List(Of List(Of Object)), ByVal opt As KeyTypeSetting, ByRef idx As Integer, ByVal cellAddr As String, ByVal lstComm As List(Of String()))
		' Groups values the same way as SplitByContain, but a new group starts when the character
		' at the configured position passes IsPositionMatch.
		Try

			'标志+1
			If idx > 0 AndAlso IsPositionMatch(opt, value) Then
				For ns As Integer = idx To lst.Count - 1
					lst(ns).Add(Nothing)
				Next
				idx = 0
			End If
			If lst.Count <= idx Then
				lst.Add(New List(Of Object))
				For ns As Integer = 0 To lst(idx - 1).Count - 2
					lst(idx).Add(Nothing)
				Next
			End If
			lst(idx).Add(value)
			'备注
			If lstComm.Count > 0 Then
				UpdateComment(lstComm, cellAddr, idx, lst(idx).Count - 1)
			End If

		Catch ex As Exception
			Task.AddWarning(ResText.FormatArray(LangText.谨慎运行(), "发生错误#0", New Object() {ex.Message}), cellAddr, "")
			Log.Err(Me.Name & " " & ex.ToString())
		End Try
	End Sub
	'分列,按空白
	Private Sub SplitByBlank(ByVal value As Object, ByRef lst As List(Of List(Of Object)), ByRef idx As Integer, ByVal cellAddr As String, ByVal lstComm As List(Of String()))
		Try

			'标志+1
			If String.IsNullOrEmpty(value?.ToString()) Then
				For ns As Integer = idx To lst.Count - 1
					lst(ns).Add(Nothing)
				Next
				' Set to -1 because the caller adds 1 after this call, so the next non-blank value
				' goes to list 0; a second blank in a row pads every list again, which gives a
				' group made only of Nothing values.
				idx = -1
			Else
				If lst.Count <= idx Then
					lst.Add(New List(Of Object))
					For ns As Integer = 0 To lst(idx - 1).Count - 2
						lst(idx).Add(Nothing)
					Next
				End If
				lst(idx).Add(value)
				'备注
				If lstComm.Count > 0 Then
					UpdateComment(lstComm, cellAddr, idx, lst(idx).Count - 1)
				End If
			End If

		Catch ex As Exception
			Task.AddWarning(ResText.FormatArray(LangText.谨慎运行(), "发生错误#0", New Object() {ex.Message}), cellAddr, "")
			Log.Err(Me.Name & " " & ex.ToString())
		End Try
	End Sub
	'分列,按长度
	Private Sub SplitByLength(ByVal value As Object, ByRef lst As List(Of List(Of Object)), ByVal prevValue As String, ByRef idx As Integer, ByVal cellAddr As String, ByVal lstComm As List(Of String()))
		Try

			Dim s0 As String = value?.ToString()
			' A null value counts as length 0.
			s0 = If(s0 Is Nothing, "", s0)
			'标志+1
			If (prevValue IsNot Nothing) AndAlso (s0.Length <> prevValue.Length) Then
				For ns As Integer = idx To lst.Count - 1
					lst(ns).Add(Nothing)
				Next
				idx = 0
			End If
			If lst.Count <= idx Then
				lst.Add(New List(Of Object))
				For ns As Integer = 0 To lst(idx - 1).Count - 2
					lst(idx).Add(Nothing)
				Next
			End If
			lst(idx).Add(value)
			'备注
			If lstComm.Count > 0 Then
				UpdateComment(lstComm, cellAddr, idx, lst(idx).Count - 1)
			End If

		Catch ex As Exception
			Task.AddWarning(ResText.FormatArray(LangText.谨慎运行(), "发生错误#0", New Object() {ex.Message}), cellAddr, "")
			Log.Err(Me.Name & " " & ex.ToString())
		End Try
	End Sub
	''' <summary>
	''' Each record holds a source address at index 0 and receives the output list index at 1 and
	''' the item position at 2, converted to text. Every record with a matching address is updated,
	''' and the match is case-insensitive under Option Compare Text. The arrays are changed in
	''' place, so the caller sees the new values.
	''' </summary>
	Private Sub UpdateComment(ByRef lstComm As List(Of String()), ByVal cellAddr As String, ByVal idx As Integer, ByVal pos As Integer)
		If lstComm Is Nothing Then Exit Sub
		For Each lst As String() In lstComm
			If lst(0) = cellAddr Then
				lst(1) = idx
				lst(2) = pos
			End If
		Next
	End Sub
	''' <summary>
	''' Turns each inner list into a row of an array indexed from 1, and row 0 and column 0 stay
	''' Nothing. A short list leaves the rest of its row Nothing, and items past cols are dropped.
	''' For [a, b] and [c] with cols 2, the result is (1,1)=a, (1,2)=b and (2,1)=c.
	''' </summary>
	Private Function ListToArray(ByVal cols As Long, ByVal lst As List(Of List(Of Object))) As Object(,)
		If lst Is Nothing Then
			Return Nothing
		End If
		Dim r As Long = lst.Count
		Dim [result](CInt(r), CInt(cols)) As Object
		For i As Long = 1 To r
			For j As Long = 1 To cols
				If lst(i - 1).Count >= j Then
					[result](i, j) = lst(i - 1)(j - 1)
				Else
					Exit For
				End If
			Next
		Next
		Return [result]
	End Function

	'【是=真】
	Private Function IsContainMatch(ByVal opt As KeySetting, ByVal value As String) As Boolean
		' Returns False for empty values and for any AreaKind other than -1. KeyMode 0 to 4 test
		' starts with, ends with, contains, does not contain and equals, and any other mode
		' returns False. Only the equals test follows Option Compare Text; the string methods use
		' their own comparison rules.
		Dim [result] As Boolean = False
		If String.IsNullOrEmpty(value) Then
			Return [result]
		End If
		If opt.AreaKind = -1 Then
			Select Case opt.KeyMode
				Case 0
					[result] = value.StartsWith(opt.KeyText)
				Case 1
					[result] = value.EndsWith(opt.KeyText)
				Case 2
					[result] = value.Contains(opt.KeyText)
				Case 3
					[result] = Not value.Contains(opt.KeyText)
				Case 4
					[result] = value = opt.KeyText
			End Select
		End If
		Return [result]
	End Function
	''' <summary>
	''' NumCount is a 1-based position, counted from the start when NumType is 0 and from the end
	''' otherwise; for AB12 with NumCount 2, the character is B from the start and 1 from the end.
	''' </summary>
	Private Function IsPositionMatch(ByVal opt As KeyTypeSetting, ByVal value As String) As Boolean
		Dim [result] As Boolean = False
		If String.IsNullOrEmpty(value) Then
			Return [result]
		End If
		If opt.AreaKind = -2 Then
			Dim lPos As Integer = opt.NumCount
			Dim op As Integer = opt.TxtType
			' A value shorter than the position has no character there, so it never matches.
			If value.Length < lPos Then
				Return False
			End If
			Dim sValue As String
			If opt.NumType = 0 Then
				sValue = value.Substring(lPos - 1, 1)
			Else
				sValue = value.Substring(value.Length - lPos, 1)
			End If

			Dim reg As Regex
			' TxtType 0 matches any character except a line break, 1 matches a digit, and any
			' other value matches one of the Chinese numerals for one to ten, including the
			' alternative form for two.
			Select Case op
				Case 0
					reg = New Regex("(.)")
				Case 1
					reg = New Regex("\d")
				Case Else
					reg = New Regex("(一|二|两|三|四|五|六|七|八|九|十)")
			End Select
			[result] = reg.IsMatch(sValue)
		End If
		Return [result]
	End Function

	Private Sub btnOK2_Click([sender] As Object, e As EventArgs) Handles btnOK2.Click
		' When preparation fails, the handler returns before the Try block, so no report is shown.
		If Not Task.Prepare(Me.Text, Me, TabPage2.Text, "") Then
			Exit Sub
		End If
		Try
			Dim rngInput As Microsoft.Office.Interop.Excel.Range = tbRngArea2.GetRange()
			If Not CheckSrcRange(rngInput, 1) Then
				Exit Sub
			End If
			'获取输出结果单元格
			Dim rngRes As Microsoft.Office.Interop.Excel.Range = Task.InputRange(LangText.最左上单元格(), LangText.存放结果, "", 8)
			If rngRes Is Nothing Then
				Exit Sub
			End If
			' Only the top-left cell of the chosen output range is used.
			rngRes = rngRes.Cells(1, 1)
			'检查结果单元格是否为空
			If CheckXl.CheckCommCondition(rngRes) OrElse CheckXl.CheckIsMatch(rngRes, CheckCond.结果单元格内容检查) Then
				Task.ShowError(ResText.FormatArray(LangText.结果取值非法(), "", New Object() {CheckXl.CheckMsg}), MsgBoxStyle.Exclamation, "")
				Exit Sub
			End If

			' AreaKind 20 and this tab's row or column, blank and comment choices are handed to
			' SingleColToRow.
			Dim vr As New AreaSetting() With {
							.AreaKind = 20,
							.ByRow = rbRowCol2.Checked,
							.IgnoreBlank = ckIgoreBlank2.Checked,
							.HasComment = ckComment2.Checked
						}
			SingleColToRow(rngInput, rngRes, vr)
		Catch ex As Exception
			Task.AddError(ResText.FormatArray(LangText.处理遇到错误(), "发生错误#0", New Object() {ex.Message}))
			Log.Err(ex.ToString())
		Finally
			' Runs after the early exits inside the Try block as well, so a report is shown
			' whenever preparation succeeded.
			Task.ShowReport()
		End Try
	End Sub

	''' <summary>
	''' Same flow as btnOK2_Click, but the source range is checked with 2 and AreaKind is 21.
	''' </summary>
	Private Sub btnOK3_Click([sender] As Object, e As EventArgs) Handles btnOK3.Click
		If Not Task.Prepare(Me.Text, Me, TabPage3.Text, "") Then
			Exit Sub
		End If
		Try
			Dim rngInput As Microsoft.Office.Interop.Excel.Range = tbRngArea3.GetRange()
			If Not CheckSrcRange(rngInput, 2) Then
				Exit Sub
			End If
			'获取输出结果单元格
			Dim rngRes As Microsoft.Office.Interop.Excel.Range = Task.InputRange(LangText.最左上单元格(), LangText.存放结果, "", 8)
			If rngRes Is Nothing Then
				Exit Sub
			End If
			rngRes = rngRes.Cells(1, 1)
			'检查结果单元格是否为空
			If CheckXl.CheckCommCondition(rngRes) OrElse CheckXl.CheckIsMatch(rngRes, CheckCond.结果单元格内容检查) Then
				Task.ShowError(ResText.FormatArray(LangText.结果取值非法(), "", New Object() {CheckXl.CheckMsg}), MsgBoxStyle.Exclamation, "")
				Exit Sub
			End If

			Dim vr As New AreaSetting() With {
							.AreaKind = 21,
							.ByRow = rbRowCol3.Checked,
							.IgnoreBlank = ckIgoreBlank3.Checked,
							.HasComment = ckComment3.Checked
						}
			SingleColToRow(rngInput, rngRes, vr)
		Catch ex As Exception
			Task.AddError(ResText.FormatArray(LangText.处理遇到错误(), "发生错误#0", New Object() {ex.Message}))
			Log.Err(ex.ToString())
		Finally
			Task.ShowReport()
		End Try
	End Sub

End Class
End Namespace
