' Pastes pictures into the active Excel worksheet, either as the clipboard image or as files
' dropped on the clipboard, and binds that action to a configurable hotkey. Init loads the
' settings, the enable flag and the key combination into shared fields, then registers the hotkey.
' Both paste routines read those shared fields: sizing mode, fixed size, aspect lock, cell
' resizing, border gap, whether to write a label and where, and the grid layout. WriteSettings
' saves the same values under the same registry names that ReadSettings reads.
Imports NPOI.Util

Imports System.Windows.Forms
Imports System.IO
Imports Microsoft.Office.Interop

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Partial Public Class PicPasteToCell

	''' <summary>
	''' ReadSettings and ReadKc must run before UpdateHotKeyManagr, because registration uses the
	''' isEnablePaste flag and the pasteKc combination that they fill in.
	''' </summary>
	Public Shared Sub Init()
		ReadSettings()
		isEnablePaste = ReadPasteKeyEnable()
		ReadKc(pasteKc)
		UpdateHotKeyManagr()
	End Sub

	''' <summary>
	''' Removes any hotkey with this name before adding, and any edit handler before attaching, so
	''' repeated calls leave exactly one hotkey and one subscription. When pasting is disabled, both
	''' are removed.
	''' </summary>
	Public Shared Sub UpdateHotKeyManagr()
		If isEnablePaste Then
			HotKeyManagr.RemoveHotKeyByName(FunName)
			HotKeyManagr.AddHotKey(pasteKc, FunName, "", AddressOf HotKeyMsgHandler, False)
			RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
			AddHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
		Else
			HotKeyManagr.RemoveHotKeyByName(FunName)
			RemoveHandler HotKeyManagr.HotkeyEdited, AddressOf HotKeyEdited
		End If

	End Sub

	Private Shared Sub HotKeyMsgHandler(name As String, tag As String)
		PasteToCell()
	End Sub

	''' <summary>
	''' Ignores edits to other hotkeys and edits with no combination. It keeps the new combination
	''' in pasteKc and stores it, so ReadKc returns it on the next start.
	''' </summary>
	Private Shared Sub HotKeyEdited(name As String, tag As String, kc As VelnoMex.Component.KeyCombine)
		If name <> FunName Then Return
		If kc Is Nothing Then Return

		pasteKc = kc
		WriteKc(kc)
	End Sub


	''' <summary>
	''' Fills the caller's object in place instead of returning a new one. It resets it to plain F8
	''' first, so an empty or unparsable setting leaves F8 in place. Returns False for an empty
	''' setting, a Nothing argument or any exception. Returns True even when the text does not
	''' parse.
	''' </summary>
	Public Shared Function ReadKc(ByVal kc As KeyCombine) As Boolean
		Try
			Dim txt As String
			txt = AppSettingHelper.GetValue(m_RegSectionName, "PicPasteToCell", "KC", "")
			If kc Is Nothing Then
				Return False
			End If

			kc.isControl = False
			kc.isShift = False
			kc.isAlt = False
			kc.nkey = System.Windows.Forms.Keys.F8
			If txt = "" Then
				Return False
			Else
				Dim kc1 As KeyCombine = KeyCombine.FromText(txt)
				If kc1 IsNot Nothing Then
					kc.isControl = kc1.isControl
					kc.isShift = kc1.isShift
					kc.isAlt = kc1.isAlt
					kc.nkey = kc1.nkey
				End If
			End If
		Catch ex As Exception
			Return False
		End Try

		Return True
	End Function


	''' <summary>
	''' Each value is read with the field's current value as the fallback. An empty result falls
	''' back to a fixed default, for example 200 for width and height, 2 for the file name type, 3
	''' for the label direction and 1 picture per row.
	''' </summary>
	Public Shared Sub ReadSettings()

		Dim obj As Object

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "SizeType", CInt(sizeType) & "")
		If obj = "" Then
			sizeType = ExcelPictureSizeType.CellSize
		Else
			sizeType = CInt(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "PicWidth", width & "")
		If obj = "" Then
			width = 200
		Else
			width = CInt(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "PicHeight", height & "")
		If obj = "" Then
			height = 200
		Else
			height = CInt(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "LockScale", lockScale & "")
		If obj = "" Then
			lockScale = False
		Else
			lockScale = Convert.ToBoolean(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "CellResize", cellResize & "")
		If obj = "" Then
			cellResize = True
		Else
			cellResize = Convert.ToBoolean(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "ShowBoarder", showBoarder & "")
		If obj = "" Then
			showBoarder = True
		Else
			showBoarder = Convert.ToBoolean(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "MarkPicName", markPicName & "")
		If obj = "" Then
			markPicName = False
		Else
			markPicName = Convert.ToBoolean(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "FileNameType", fnType & "")
		If obj = "" Then
			fnType = 2
		Else
			fnType = CInt(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "FileNameDir", fnDir & "")
		If obj = "" Then
			fnDir = 3
		Else
			fnDir = CInt(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "NumberPerRow", numberPerRow & "")
		If obj = "" Then
			numberPerRow = 1
		Else
			numberPerRow = CInt(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "IntervalRows", row & "")
		If obj = "" Then
			row = 0
		Else
			row = CInt(obj)
		End If

		obj = RegistryHelper.GetValue("VelnoMex\\PicPasteToCell", "IntervalCol", col & "")
		If obj = "" Then
			col = 0
		Else
			col = CInt(obj)
		End If

	End Sub

	Public Shared Sub WriteSettings(ByVal sizeType As ExcelPictureSizeType, ByVal width As Integer, ByVal height As Integer, ByVal lockScale As Boolean, ByVal cellResize As Boolean, ByVal showBoarder As Boolean, ByVal markPicName As Boolean, ByVal fnType As Integer, ByVal fnDir As Integer, ByVal numberPerRow As Integer, ByVal row As Integer, ByVal col As Integer)
		'write settings to registry
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "SizeType", CInt(sizeType) & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "PicWidth", width & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "PicHeight", height & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "LockScale", lockScale & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "CellResize", cellResize & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "ShowBoarder", showBoarder & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "MarkPicName", markPicName & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "FileNameType", fnType & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "FileNameDir", fnDir & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "NumberPerRow", numberPerRow & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "IntervalRows", row & "")
		RegistryHelper.SetValue("VelnoMex\\PicPasteToCell", "IntervalCol", col & "")
	End Sub


	''' <summary>
	''' Pastes the clipboard image at the first cell and takes the first shape found in that cell as
	''' the picture. It then nudges the picture for the border, sizes it, optionally resizes the
	''' target cells, and optionally writes a label.
	''' </summary>
	Private Shared Sub picPasteFromClipboard(ByVal first As Excel.Range, ByVal rng As Excel.Range)
		Dim ws As Excel.Worksheet = CType(GLB.xlApp.ActiveSheet, Excel.Worksheet)
		'paste
		ws.Paste(first)

		'get shape
		Dim shplist As List(Of Microsoft.Office.Interop.Excel.Shape) = ExcelPictureHelper.GetRangeShpList(first, True)
		Dim shp As Excel.Shape

		shp = shplist(0)
		If showBoarder Then
			' Offsets the picture by one point so the cell border stays visible. The sizing below
			' subtracts the same point from the cell size.
			shp.Left += 1
			shp.Top += 1
		End If
		'resize the pic
		shp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoFalse

		'process merged cell
		Dim fmrng As Excel.Range = first
		Dim row As Excel.Range, col As Excel.Range
		If CBool(first.MergeCells) Then
			fmrng = first.MergeArea
			' From here, the label uses only the top-left cell of the merge area; sizing uses the
			' whole area.
			first = CType(first.MergeArea.Cells(1, 1), Excel.Range)
		End If

		'process pic to cell size
		If sizeType = ExcelPictureSizeType.FileSize Then
			shp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoCTrue
			shp.Height = CSng(UnitHelper.Px2Pound(shp.Height))
		ElseIf sizeType = ExcelPictureSizeType.CellSize Then
			shp.Width = CSng(fmrng.Width - IIf(showBoarder, 1, 0))
			shp.Height = CSng(fmrng.Height - IIf(showBoarder, 1, 0))
		ElseIf sizeType = ExcelPictureSizeType.CellHeight Then
			shp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoCTrue
			shp.Height = CSng(fmrng.Height - IIf(showBoarder, 1, 0))
		ElseIf sizeType = ExcelPictureSizeType.CellWidth Then
			shp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoCTrue
			shp.Width = CSng(fmrng.Width - IIf(showBoarder, 1, 0))
		ElseIf sizeType = ExcelPictureSizeType.FixedSize Then
			If lockScale Then
				shp.LockAspectRatio = Microsoft.Office.Core.MsoTriState.msoCTrue
				shp.Height = CSng(UnitHelper.Px2Pound(height))
			Else
				shp.Height = CSng(UnitHelper.Px2Pound(height))
				shp.Width = CSng(UnitHelper.Px2Pound(width))
			End If
		End If
		If cellResize Then
			If (rng.Cells.Count >= 2) Then
				' With several cells, the picture size plus a two-point border is spread evenly
				' over the rows and columns. For example, a height of 100 with a border over 3
				' rows gives each row 34 points. The width is converted to column-width units
				' before it is split.
				Dim h As Double = shp.Height + IIf(showBoarder, 2, 0)
				Dim w As Double = UnitHelper.Pound2ColumnWidth(CDbl(shp.Width + IIf(showBoarder, 2, 0)))

				For Each row In rng.Rows
					row.EntireRow.RowHeight = h / rng.Rows.Count
				Next
				For Each col In rng.Columns
					col.EntireColumn.ColumnWidth = w / rng.Columns.Count
				Next
			Else
				rng.EntireRow.RowHeight = shp.Height + IIf(showBoarder, 2, 0)
				rng.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(CDbl(shp.Width + IIf(showBoarder, 2, 0)))
			End If
		End If

		If markPicName Then
			' In this clipboard-image path, every fnType choice labels the picture with the
			' shape's name, because no file path exists.
			Dim fn As String = shp.Name
			If fnType = 0 Then
				fn = shp.Name
			ElseIf fnType = 1 Then
				fn = shp.Name
			ElseIf fnType = 2 Then
				fn = shp.Name
			End If

			' Where the label goes: 0 below, 1 above (skipped in row 1), 2 left (skipped in column
			' 1), 3 right, 4 in the cell itself. Offsets start from the top-left cell of a merge
			' area.
			If fnDir = 0 Then
				first.Offset(1, 0).Value = fn
			ElseIf fnDir = 1 Then
				If first.Row > 1 Then first.Offset(-1, 0).Value = fn
			ElseIf fnDir = 2 Then
				If first.Column > 1 Then first.Offset(0, -1).Value = fn
			ElseIf fnDir = 3 Then
				first.Offset(0, 1).Value = fn
			ElseIf fnDir = 4 Then
				first.Value = fn
			End If
		End If

	End Sub

	''' <summary>
	''' Inserts each dropped file in turn, in a grid that starts at the top-left cell of first.
	''' There are numberPerRow pictures per row, with row and col blank cells between neighbours.
	''' </summary>
	Private Shared Sub picPasteFromClipboardPath(ByVal first As Excel.Range, ByVal rng As Excel.Range, ByVal iData As IDataObject)

		Dim fn As String() = iData.GetData(DataFormats.FileDrop)
		Dim first1 As Excel.Range = CType(first.Cells(1, 1), Excel.Range)
		Dim i As Integer = 0	'index for file num
		Dim rowIndex, colIndex As Integer	'row, col for next insert pos
		Dim pic As String
		For Each pic In fn
			' Worked example: with numberPerRow 3, row 1 and col 0, the fifth file (i = 4) gets
			' rowIndex 1 and colIndex 1, so its offset is (2, 1).
			rowIndex = i \ numberPerRow	'one pic per cell
			colIndex = i Mod numberPerRow
			i += 1

			first = first1.Offset(rowIndex + rowIndex * row, colIndex + colIndex * col)

			ExcelPictureHelper.DoInsertImageToMergeCell(first, pic, sizeType, height, width, lockScale, cellResize, showBoarder)

			If markPicName Then
				Dim picn As String = pic
				' fnType selects the label text: 0 is the full path, 1 is the file name, 2 is the
				' name without its extension.
				If fnType = 0 Then
					picn = pic
				ElseIf fnType = 1 Then
					picn = Path.GetFileName(pic)
				ElseIf fnType = 2 Then
					picn = Path.GetFileNameWithoutExtension(pic)
				End If

				If fnDir = 0 Then
					first.Offset(1, 0).Value = picn
				ElseIf fnDir = 1 Then
					If first.Row > 1 Then first.Offset(-1, 0).Value = picn
				ElseIf fnDir = 2 Then
					If first.Column > 1 Then first.Offset(0, -1).Value = picn
				ElseIf fnDir = 3 Then
					first.Offset(0, 1).Value = picn
				ElseIf fnDir = 4 Then
					first.Value = picn
				End If
			End If
		Next


		' Resizing after the loop uses the size of the target range itself, not the sizes of the
		' inserted pictures, and splits it evenly over its rows and columns.
		If cellResize Then
			If (rng.Cells.Count >= 2) Then
				Dim h As Double = rng.Height + IIf(showBoarder, 2, 0)
				Dim w As Double = UnitHelper.Pound2ColumnWidth(CDbl(rng.Width + IIf(showBoarder, 2, 0)))

				For Each rowRng As Excel.Range In rng.Rows
					rowRng.EntireRow.RowHeight = h / rng.Rows.Count
				Next
				For Each colRng As Excel.Range In rng.Columns
					colRng.EntireColumn.ColumnWidth = w / rng.Columns.Count
				Next
			Else
				rng.EntireRow.RowHeight = rng.Height + IIf(showBoarder, 2, 0)
				rng.EntireColumn.ColumnWidth = UnitHelper.Pound2ColumnWidth(CDbl(rng.Width + IIf(showBoarder, 2, 0)))
			End If
		End If

	End Sub

End Class
