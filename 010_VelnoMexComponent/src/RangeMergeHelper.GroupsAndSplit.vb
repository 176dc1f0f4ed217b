' Combines, complements and subdivides Excel worksheet ranges. The group functions first reduce
' each of two range lists by a per-group style. Union mode flattens both lists into one, and
' Intersect mode intersects each list separately. The result then goes to NoRepeatRange or
' NoRepeatRanges for a final union or intersection. The inverse functions mark the cells of a
' small range on a 1-based 0/1 grid laid over a rectangular big range, and Matrix.Block.Search
' turns that grid into rectangles. RangeSplitHelper drives RangeSplit, optionally separating
' visible from hidden rows and columns before extracting or removing cells by type, and finds
' merged areas by halving large areas recursively.
Imports Microsoft.Office.Interop
Imports VelnoMex.Utils

Partial Public Class RangeMergeHelper

	''' <summary>
	''' 合并区域组1、2，按每组中的多个区域的合并模式处理，Intersect模式则判断交集后的区域数量是否唯一。Union模式则按照两组的并集方式处理（一组合并成一块区域后两组再去拼合）。返回最终两个区域组的合并结果（单个区域）
	''' </summary>
	Public Shared Function UnionGroupRange(group1 As List(Of Excel.Range), group2 As List(Of Excel.Range), eachGroupMergeStyle As MergeRangeStyle) As Excel.Range
		Dim rlt As Excel.Range, rlt1 As Excel.Range = Nothing, rlt2 As Excel.Range = Nothing
		' A null or empty group on either side ends early with Nothing, so callers must check for
		' Nothing before using the result.
		If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
		If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
		' In Union mode both groups are flattened into one list and combined by a single call, so
		' the boundary between the two groups plays no part.
		If eachGroupMergeStyle = MergeRangeStyle.Union Then
			Dim listoneGroupRng As List(Of Excel.Range) = New List(Of Excel.Range)
			listoneGroupRng.AddRange(group1)
			listoneGroupRng.AddRange(group2)
			rlt = NoRepeatRange(listoneGroupRng, MergeRangeStyle.Union)
		ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
			' In Intersect mode each group is first reduced to its own intersection, and only
			' those two results are then unioned.
			rlt1 = IntersectRange(group1)
			rlt2 = IntersectRange(group2)
			Dim listRng As List(Of Excel.Range) = New List(Of Excel.Range) From {rlt1, rlt2}
			rlt = NoRepeatRange(listRng, MergeRangeStyle.Union)
		Else
			' Any style other than Union or Intersect yields Nothing.
			Return Nothing
		End If

		Return rlt
	End Function

	''' <summary>
	''' 合并区域组1、2，按每组中的多个区域的合并模式处理，Intersect模式则判断交集后的区域数量是否唯一。Union模式则按照两组的并集方式处理（一组合并成一块区域后两组再去拼合）。返回最终两个区域组的合并结果（多个区域）
	''' </summary>
	Public Shared Function UnionGroupRangeAsList(group1 As List(Of Excel.Range), group2 As List(Of Excel.Range), eachGroupMergeStyle As MergeRangeStyle) As List(Of Excel.Range)
		Dim rlt As List(Of Excel.Range), rlt1 As Excel.Range = Nothing, rlt2 As Excel.Range = Nothing
		If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
		If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
		If eachGroupMergeStyle = MergeRangeStyle.Union Then
			Dim listoneGroupRng As List(Of Excel.Range) = New List(Of Excel.Range)
			listoneGroupRng.AddRange(group1)
			listoneGroupRng.AddRange(group2)
			' Same flow as UnionGroupRange, but NoRepeatRanges returns the combination as a list
			' of ranges instead of one Range.
			rlt = NoRepeatRanges(listoneGroupRng, MergeRangeStyle.Union)
		ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
			rlt1 = IntersectRange(group1)
			rlt2 = IntersectRange(group2)
			Dim listRng As List(Of Excel.Range) = New List(Of Excel.Range) From {rlt1, rlt2}
			rlt = NoRepeatRanges(listRng, MergeRangeStyle.Union)
		Else
			Return Nothing
		End If

		Return rlt
	End Function

	''' <summary>
	''' 合并区域组1、2，按每组中的多个区域的合并模式处理，Intersect模式则判断交集后的区域数量是否唯一。Intersect模式则按照两组的交集方式处理（一组合并成一块区域后两组再取交集为一块区域）。返回最终两个区域组的合并结果（单个区域）
	''' </summary>
	Public Shared Function IntersectGroupRange(group1 As List(Of Excel.Range), group2 As List(Of Excel.Range), eachGroupMergeStyle As MergeRangeStyle) As Excel.Range
		Dim rlt As Excel.Range, rlt1 As Excel.Range, rlt2 As Excel.Range
		If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
		If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
		' Each group is reduced to one range by its own style before the two are intersected,
		' unlike the union functions, which flatten both groups in Union mode.
		If eachGroupMergeStyle = MergeRangeStyle.Union Then
			rlt1 = NoRepeatRange(group1, MergeRangeStyle.Union)
			rlt2 = NoRepeatRange(group2, MergeRangeStyle.Union)
		ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
			rlt1 = IntersectRange(group1)
			rlt2 = IntersectRange(group2)
		Else
			Return Nothing
		End If
		Dim listRng As List(Of Excel.Range) = New List(Of Excel.Range) From {rlt1, rlt2}
		' The final step uses Intersect whichever style combined each group.
		rlt = NoRepeatRange(listRng, MergeRangeStyle.Intersect)
		Return rlt
	End Function

	''' <summary>
	''' 合并区域组1、2，按每组中的多个区域的合并模式处理，Intersect模式则判断交集后的区域数量是否唯一。Intersect模式则按照两组的交集方式处理（一组合并成一块区域后两组再取交集为一块区域）。返回最终两个区域组的合并结果（多个区域）
	''' </summary>
	Public Shared Function IntersectGroupRangeAsList(group1 As List(Of Excel.Range), group2 As List(Of Excel.Range), eachGroupMergeStyle As MergeRangeStyle) As List(Of Excel.Range)
		Dim rlt As List(Of Excel.Range), rlt1 As Excel.Range, rlt2 As Excel.Range
		If group1 Is Nothing Or group2 Is Nothing Then Return Nothing
		If group1.Count <= 0 Or group2.Count <= 0 Then Return Nothing
		If eachGroupMergeStyle = MergeRangeStyle.Union Then
			rlt1 = NoRepeatRange(group1, MergeRangeStyle.Union)
			rlt2 = NoRepeatRange(group2, MergeRangeStyle.Union)
		ElseIf eachGroupMergeStyle = MergeRangeStyle.Intersect Then
			rlt1 = IntersectRange(group1)
			rlt2 = IntersectRange(group2)
		Else
			Return Nothing
		End If
		Dim listRng As List(Of Excel.Range) = New List(Of Excel.Range) From {rlt1, rlt2}
		' Same final intersection as IntersectGroupRange, returned as separate ranges from
		' NoRepeatRanges.
		rlt = NoRepeatRanges(listRng, MergeRangeStyle.Intersect)
		Return rlt
	End Function

	''' <summary>
	''' 区域求补集
	''' </summary>
	''' <param name="bigRectRng">大区域</param>
	''' <param name="smallRng">小区域,大面积区域（可不连续，也非矩形）</param>
	''' <returns>返回bigRectRng中除去smallRng涉及的区域的矩形区域，每个矩形一个Excel.Range对象</returns>
	Public Shared Function InverseRange(bigRectRng As Excel.Range, smallRng As Excel.Range) As List(Of Excel.Range)
		Dim r_inv_range As New List(Of Excel.Range)
		' Missing input gives an empty list rather than Nothing.
		If bigRectRng Is Nothing Or smallRng Is Nothing Then Return r_inv_range

		Dim totalRowCount As Integer = bigRectRng.Rows.Count, totalColumnCount As Integer = bigRectRng.Columns.Count
		' VB array bounds are upper limits, so the grid is (rows+1) by (columns+1); index 0 is not
		' written by the loops, and cells are addressed from 1 to match Excel's relative Cells
		' indexing.
		Dim cellMatrix(totalRowCount, totalColumnCount) As Integer
		For r_idx As Integer = 1 To totalRowCount
			For c_idx As Integer = 1 To totalColumnCount
				cellMatrix(r_idx, c_idx) = 0
			Next
		Next

		' The big range's top-left cell is the anchor that converts sheet coordinates into grid
		' indices.
		Dim anchorRow As Integer = bigRectRng.Row
		Dim anchorColumn As Integer = bigRectRng.Column
		Dim aface_rect As RECT
		For Each oneArea As Excel.Range In smallRng.Areas
			' Sheet coordinates become 1-based grid coordinates; e.g. a big range starting at C5
			' (row 5, column 3) and an area D6:E7 give left 2, right 3, top 2, bottom 3.
			aface_rect.left = oneArea.Column - anchorColumn + 1
			aface_rect.right = aface_rect.left + oneArea.Columns.Count - 1
			aface_rect.top = oneArea.Row - anchorRow + 1
			aface_rect.bottom = aface_rect.top + oneArea.Rows.Count - 1
			For r_idx As Integer = aface_rect.top To aface_rect.bottom
				For c_idx As Integer = aface_rect.left To aface_rect.right
					' Cells of the small range that fall outside the big range are skipped, so the
					' small range may stick out without causing an index error.
					If r_idx >= 1 And r_idx <= totalRowCount And c_idx >= 1 And c_idx <= totalColumnCount Then
						cellMatrix(r_idx, c_idx) = 1
					End If
				Next
			Next
		Next

		Dim oneRngBig As Excel.Range, oneRngSmall As Excel.Range, oneRng As Excel.Range
		Dim ws As Excel.Worksheet = bigRectRng.Worksheet
		Dim b As New Matrix.Block
		' The grid, with 1 for covered cells and 0 elsewhere, is passed to Search together with 0;
		' the corners of each returned MRect are then read as 1-based offsets into bigRectRng.
		Dim mrcts As List(Of Matrix.MRect) = b.Search(cellMatrix, 0)

		For Each oneRect As Matrix.MRect In mrcts
			' Cells is relative to bigRectRng, so grid coordinates map back to sheet cells without
			' adding the anchor again.
			oneRngBig = bigRectRng.Cells(oneRect.top, oneRect.left)
			oneRngSmall = bigRectRng.Cells(oneRect.bottom, oneRect.right)
			' Building the range from its two corner cells yields one rectangular block per MRect.
			oneRng = ws.Range(oneRngBig, oneRngSmall)
			r_inv_range.Add(oneRng)
		Next
		Return r_inv_range
	End Function

	''' <summary>
	''' 区域求补集
	''' </summary>
	''' <param name="bigRectRng">大区域</param>
	''' <param name="smallRng">小区域,大面积区域（可不连续，也非矩形）</param>
	''' <returns>返回bigRectRng中除去smallRng涉及的区域的矩形区域，每个矩形一个Matrix.MRect对象</returns>
	Public Shared Function InverseRangeRect(bigRectRng As Excel.Range, smallRng As Excel.Range) As List(Of Matrix.MRect)
		' Marks cells the same way as InverseRange, but returns the rectangles as 1-based grid
		' coordinates relative to bigRectRng's top-left cell, not as sheet ranges.
		Dim r_inv_range As New List(Of Matrix.MRect)
		If bigRectRng Is Nothing Or smallRng Is Nothing Then Return r_inv_range

		Dim totalRowCount As Integer = bigRectRng.Rows.Count, totalColumnCount As Integer = bigRectRng.Columns.Count
		Dim cellMatrix(totalRowCount, totalColumnCount) As Integer
		For r_idx As Integer = 1 To totalRowCount
			For c_idx As Integer = 1 To totalColumnCount
				cellMatrix(r_idx, c_idx) = 0
			Next
		Next

		Dim anchorRow As Integer = bigRectRng.Row
		Dim anchorColumn As Integer = bigRectRng.Column
		Dim aface_rect As RECT
		For Each oneArea As Excel.Range In smallRng.Areas
			aface_rect.left = oneArea.Column - anchorColumn + 1
			aface_rect.right = aface_rect.left + oneArea.Columns.Count - 1
			aface_rect.top = oneArea.Row - anchorRow + 1
			aface_rect.bottom = aface_rect.top + oneArea.Rows.Count - 1
			For r_idx As Integer = aface_rect.top To aface_rect.bottom
				For c_idx As Integer = aface_rect.left To aface_rect.right
					If r_idx >= 1 And r_idx <= totalRowCount And c_idx >= 1 And c_idx <= totalColumnCount Then
						cellMatrix(r_idx, c_idx) = 1
					End If
				Next
			Next
		Next
		Dim b As New Matrix.Block
		Dim mrcts As List(Of Matrix.MRect) = b.Search(cellMatrix, 0)

		Return mrcts
	End Function

End Class

''' <summary>
''' Each method builds a fresh RangeSplit with second argument 0 and returns its RangeList after the
''' requested steps.
''' </summary>
Public Class RangeSplitHelper

	''' <summary>
	''' The visibility split is on by default, and when enabled it runs before RangeList is read.
	''' </summary>
	Public Shared Function Split(aWorkRange As Excel.Range, Optional splitHidden As Boolean = True) As List(Of Excel.Range)
		If Not splitHidden Then
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			Return oneSplit.RangeList
		Else
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.SplitVisbleAndHidden()
			Return oneSplit.RangeList
		End If

	End Function

	''' <summary>
	''' 将区域拆分为符合业务要求的那些区域
	''' <para>在区域拆分子功能中加入区域分块、可见/隐藏行（列）的拆分功能</para>
	''' </summary>
	''' <param name="splitHidden">根据可见性拆分开区域</param>
	Public Shared Function SplitAndExtract(aWorkRange As Excel.Range, splitHidden As Boolean, cellType As CellType) As List(Of Excel.Range)
		If Not splitHidden Then
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			' The single cell type is passed with OrCond.
			oneSplit.Extract(CondType.OrCond, cellType)
			Return oneSplit.RangeList
		Else
			' The visibility split runs before Extract, so cell-type filtering works on the
			' already separated pieces.
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.SplitVisbleAndHidden()
			oneSplit.Extract(CondType.OrCond, cellType)
			Return oneSplit.RangeList
		End If

	End Function

	''' <param name="condType">并且/或者</param>
	Public Shared Function SplitAndExtract(aWorkRange As Excel.Range, splitHidden As Boolean, condType As CondType, ParamArray cellTypes As CellType()) As List(Of Excel.Range)

		' condType decides how the several cell types are combined; a requested visibility split
		' again comes first.
		If Not splitHidden Then
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.Extract(condType, cellTypes)
			Return oneSplit.RangeList
		Else
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.SplitVisbleAndHidden()
			oneSplit.Extract(condType, cellTypes)
			Return oneSplit.RangeList
		End If

	End Function

	''' <summary>
	''' 将区域拆分为不符合要求的那些区域
	''' </summary>
	''' <param name="splitHidden">根据可见性拆分开区域</param>
	Public Shared Function SplitAndRemove(aWorkRange As Excel.Range, splitHidden As Boolean, cellType As CellType) As List(Of Excel.Range)
		' Uses the same order of steps as SplitAndExtract, calling Remove instead of Extract.
		If Not splitHidden Then
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.Remove(CondType.OrCond, cellType)
			Return oneSplit.RangeList
		Else
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.SplitVisbleAndHidden()
			oneSplit.Remove(CondType.OrCond, cellType)
			Return oneSplit.RangeList
		End If

	End Function

	Public Shared Function SplitAndRemove(aWorkRange As Excel.Range, splitHidden As Boolean, condType As CondType, ParamArray cellTypes As CellType()) As List(Of Excel.Range)

		If Not splitHidden Then
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.Remove(condType, cellTypes)
			Return oneSplit.RangeList
		Else
			Dim oneSplit = New RangeSplit(aWorkRange, 0)
			oneSplit.SplitVisbleAndHidden()
			oneSplit.Remove(condType, cellTypes)
			Return oneSplit.RangeList
		End If

	End Function

	''' <summary>
	''' 获取合并单元格
	''' </summary>
	Public Shared Function ExtractMergeCells(aWorkRange As Excel.Range) As List(Of Excel.Range)
		' Results from all pieces accumulate in this one list, which is passed through every
		' GetMergeCells call.
		Dim r_List As New List(Of Excel.Range)
		Dim oneSplit = New RangeSplit(aWorkRange, 0)
		Dim all_range As List(Of Excel.Range) = oneSplit.RangeList
		' The loop counts from 1 while the list is 0-based, hence n - 1.
		For n As Integer = 1 To all_range.Count
			Dim oneArea As Excel.Range
			oneArea = all_range.Item(n - 1)
			GetMergeCells(oneArea, r_List)
		Next
		Return r_List

	End Function

	''' <summary>
	''' 获取合并区域
	''' </summary>
	Private Shared Function GetMergeCells(oneArea As Excel.Range, ByRef rltList As List(Of Excel.Range)) As Boolean
		' Returns False when the area is Nothing or HasMergeCells reports none, so pieces without
		' merges cost no cell scan.
		If oneArea Is Nothing Then Return False
		If Not RangeHelper.HasMergeCells(oneArea) Then Return False
		' Areas of at most 100 cells are scanned cell by cell, while larger ones are halved and
		' searched recursively; e.g. 300 rows by 1 column splits into 150 and 150, then into
		' 75-row pieces that are scanned.
		If oneArea.Cells.CountLarge <= 100 Then
			'在此不再拆分了，一次性遍历进行判断
			For Each oneCell In oneArea.Cells
				' Only cells for which IsMergeCellsFirst returns True add their MergeArea, and the
				' other cells add nothing.
				If RangeHelper.IsMergeCellsFirst(oneCell) Then
					rltList.Add(oneCell.MergeArea)
				End If
			Next
			Return True
		End If

		Dim range1 As Excel.Range = Nothing, range2 As Excel.Range = Nothing
		Dim isOK As Boolean = DichotomyTwoPart(oneArea, range1, range2)
		If isOK Then
			If range1 IsNot Nothing Then
				' Halves without merged cells are skipped before recursing.
				If RangeHelper.HasMergeCells(range1) Then
					GetMergeCells(range1, rltList)
				End If
			End If
			If range2 IsNot Nothing Then
				If RangeHelper.HasMergeCells(range2) Then
					GetMergeCells(range2, rltList)
				End If
			End If
		Else
			' When halving fails, for example because the split threw, the whole area is tested as
			' if it were one merge start.
			If RangeHelper.IsMergeCellsFirst(oneArea) Then
				rltList.Add(oneArea.MergeArea)
			End If
		End If
		' The recursive calls ignore this Boolean, so results travel only through rltList.
		Return True
	End Function

	''' <summary>
	''' 将one对象二分成range1,range2两个区域
	''' </summary>
	Private Shared Function DichotomyTwoPart(oneArea As Excel.Range, ByRef range1 As Excel.Range, ByRef range2 As Excel.Range) As Boolean
		If oneArea Is Nothing Then Return False

		Try
			Dim totalRowCount As Integer = oneArea.Rows.Count, totalColumnCount As Integer = oneArea.Columns.Count
			If totalRowCount = 1 And totalColumnCount = 1 Then
				Return False
			End If
			Dim ws As Excel.Worksheet = oneArea.Worksheet
			'将区域分为两份，二分法之。尝试先讲行数二分法，再将列数二分法
			'先判断行数
			If totalRowCount > 1 Then
				Dim middleRow As Integer
				' Floor puts the smaller half first: 7 rows give rows 1-3 and 4-7.
				middleRow = Math.Floor(totalRowCount / 2)
				If middleRow <= 0 Or middleRow + 1 > totalRowCount Then
					Return False
				End If
				' Corners are taken through oneArea.Cells, so the halves stay at oneArea's
				' position on the sheet.
				range1 = ws.Range(oneArea.Cells(1, 1), oneArea.Cells(middleRow, totalColumnCount))
				range2 = ws.Range(oneArea.Cells(middleRow + 1, 1), oneArea.Cells(totalRowCount, totalColumnCount))
				Return True
			ElseIf totalRowCount = 1 Then
				If totalColumnCount = 1 Then Return False
				Dim middleColumn As Integer
				middleColumn = Math.Floor(totalColumnCount / 2)
				If middleColumn <= 0 Or middleColumn + 1 > totalColumnCount Then
					Return False
				End If
				range1 = ws.Range(oneArea.Cells(1, 1), oneArea.Cells(totalRowCount, middleColumn))
				range2 = ws.Range(oneArea.Cells(1, middleColumn + 1), oneArea.Cells(totalRowCount, totalColumnCount))
				Return True
			End If
		Catch ex As Exception

		End Try

		Return False
	End Function

	''' <summary>
	''' 为避免聚合拆分地址导致缓慢，此处拆分边界，将区域线拆分成原单行/原单列
	''' </summary>
	Private Shared Function SplitToRangeList(aWorkRange As Excel.Range) As List(Of Excel.Range)
		Dim rangelist As New List(Of Excel.Range)
		Try

			Dim totalRowCount As Integer, totalColumnCount As Integer

			' Each contiguous area is handled on its own, and areas that need no split are kept
			' whole.
			For Each oneArea As Excel.Range In aWorkRange.Areas
				totalRowCount = oneArea.Rows.Count
				totalColumnCount = oneArea.Columns.Count
				If CheckRangeNeedSplit(oneArea) = False Then
					rangelist.Add(oneArea)
				Else
					Dim newRows As Integer, offsetRows As Integer = 0
					' Chunk height is one tenth of the area's total cell count, not of its row
					' count. The result is rounded to an Integer, so a tiny area (4 cells gives
					' 0.4) rounds to 0, which is raised to 1 so the division below is never by
					' zero.
					newRows = oneArea.Cells.CountLarge / 10
					If newRows = 0 Then newRows += 1

					For columnId As Integer = 1 To totalColumnCount
						' Integer division plus one for any remainder gives the chunks per column.
						' E.g. 1000 rows by 3 columns is 3000 cells and a chunk height of 300, so
						' 1000 \ 300 = 3 plus 1 gives chunks of 300, 300, 300 and 100 in each
						' column, 12 ranges in all.
						Dim areaNums As Integer = totalRowCount \ newRows
						If totalRowCount Mod newRows <> 0 Then areaNums += 1
						offsetRows = 0
						For rowNum As Integer = 1 To areaNums

							Dim currentRows As Integer = newRows

							' The last chunk is trimmed to the remaining rows. When the chunk
							' height exceeds the row count, e.g. 20 rows by 100 columns gives
							' height 200, each column yields a single 20-row chunk.
							If offsetRows + currentRows > totalRowCount Then
								currentRows = totalRowCount - offsetRows
							End If
							' Resize sets a single-column block at the area's top-left, then
							' Offset moves it down past the rows already taken and right to the
							' current column.
							Dim rngResize As Excel.Range = oneArea.Resize(currentRows, 1).Offset(offsetRows, columnId - 1)
							rangelist.Add(rngResize)
							offsetRows += currentRows
						Next
					Next
				End If
			Next
		Catch ex As Exception

		End Try
		Return rangelist
	End Function
	''' <summary>
	''' 区域是否需要拆分
	''' </summary>
	Private Shared Function CheckRangeNeedSplit(aRange As Excel.Range) As Boolean
		Try
			' Areas containing merged cells are never split, so no merge is cut across chunks.
			If CheckRangeHasMergeCell(aRange) = True Then Return False
			'超过10W单元格的，先尝试拆分
			If aRange.Cells.CountLarge <= 100000 Then
				If CheckRangeInTable(aRange) = False Then Return False
			End If
			Return True
		Catch ex As Exception
			Return False
		End Try

	End Function

	''' <summary>
	''' 区域是否包含合并单元格
	''' </summary>
	''' <returns>有合并单元格的，返回true</returns>
	Private Shared Function CheckRangeHasMergeCell(aRange As Excel.Range) As Boolean
		Dim hasMergeCell As Boolean = False
		Try
			' MergeCells is DBNull when the range mixes merged and unmerged cells, and that
			' partial case also counts as having merged cells.
			If Convert.IsDBNull(aRange.MergeCells) OrElse Convert.ToBoolean(aRange.MergeCells) Then
				hasMergeCell = True
			End If
		Catch ex As Exception
		End Try
		Return hasMergeCell
	End Function

	''' <summary>
	''' 区域是否在表格中，有重叠即认为在表格中
	''' </summary>
	Private Shared Function CheckRangeInTable(aRange As Excel.Range) As Boolean
		Dim oneTable As Excel.ListObject, inTable As Boolean = False
		Try
			' Any non-Nothing ListObject marks the range as in a table, and a COM error leaves the
			' answer False.
			oneTable = aRange.ListObject
			If oneTable IsNot Nothing Then inTable = True
		Catch ex As Exception

		End Try
		Return inTable
	End Function

	''' <summary>
	''' 区域是否完全在表格中
	''' </summary>
	Private Shared Function CheckRangeInAllTable(aRange As Excel.Range) As Boolean
		' Returns early when ListObject finds no table, before looping over every table on the
		' sheet.
		If CheckRangeInTable(aRange) = False Then Return False
		Dim ws As Excel.Worksheet = aRange.Worksheet, oneRng As Excel.Range
		Dim tableCount As Integer = ws.ListObjects.Count
		For t_idx As Integer = 1 To tableCount
			oneRng = ws.ListObjects(t_idx).Range
			' Application.Intersect gives Nothing when aRange and the table do not overlap.
			Dim rngInter As Excel.Range = aRange.Application.Intersect(aRange, oneRng)
			If rngInter IsNot Nothing Then
				Dim tmpStr1 As String = rngInter.AddressLocal(ReferenceStyle:=Excel.XlReferenceStyle.xlA1)
				' Comparing A1 addresses returns True when the overlap equals the table's entire
				' range, that is, when a whole table lies within aRange.
				If tmpStr1 = oneRng.AddressLocal(ReferenceStyle:=Excel.XlReferenceStyle.xlA1) Then Return True
			End If
		Next
		Return False

	End Function

End Class
