' Shared helpers for Excel interop ranges: converting between column letters, numbers and A1
' address strings, testing range shape (whole rows or columns, merges, hidden cells, pivot
' overlap, containment), trimming selections and used ranges down to the cells that hold data,
' moving data between ranges, DataTables and 2-D arrays, and sheet chores such as
' formulas-to-values, borders, pictures and shape deletion. The class keeps no state of its own;
' helpers that need the host application reach it through GLB.xlApp or the range's own
' Application. The value and format writers pass filtered ranges through SplitHideNoHideRng so
' that each piece it returns is written on its own. GetUsedRange narrows the used range with
' GetRealRow/GetRealCol and, as a fallback, GetDataRange, whose GetMin/GetMax row and column
' searches and the GetReal helpers all test blocks with IsRealBlankRange.
Imports System.Drawing.Imaging
Imports VelnoMex.Constant
Imports VelnoMex.Res.Util
Imports VelnoMex.Utils
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Newtonsoft.Json
Imports Range = Microsoft.Office.Interop.Excel.Range

''' <summary>
''' Every member is Shared and there are no fields, so calls need no instance and share nothing but
''' the workbook state they touch.
''' </summary>
Public Class RangeHelper
    ''' <summary>
    ''' 是否是公式
    ''' </summary>
    ''' 
    Public Shared Function IsFormula(str As String) As Boolean
        If str Is Nothing Then Return False
        ' Only the first character is tested, so "=A1+1" is a formula while " =A1" with a leading
        ' space, or an empty string, is not.
        If str.Length > 0 AndAlso str.Substring(0, 1) = "=" Then
            Return True
        End If
        Return False
    End Function

	''' <summary>
	''' 设置单元格数值格式代码,不拆分不设置隐藏行
	''' </summary>
	''' <param name="all"></param>
	''' <param name="numfmt"></param>
	''' 
	Public Shared Sub SetRangeNumFormat(all As Range, numfmt As String)
		If all Is Nothing Then Return
		' The per-piece path runs only when the range has more than one cell, its sheet is in
		' filter mode and HasHiddenCells finds hidden cells; otherwise the format is set on the
		' whole range in one call. Each area is split separately by SplitHideNoHideRng and every
		' piece it returns gets the same format.
		If all.Count > 1 AndAlso all.Worksheet.FilterMode AndAlso HasHiddenCells(all) Then
			For Each rng As Range In all.Areas
				Dim pieces As List(Of Range) = SplitHideNoHideRng(rng)
				For Each p As Range In pieces
					p.NumberFormatLocal = numfmt
				Next
			Next
		Else
			all.NumberFormatLocal = numfmt
		End If
	End Sub
	''' <summary>
	''' 设置单元格值
	''' </summary>
	''' <param name="all"></param>
	''' <param name="value "></param>
	''' 
	Public Shared Sub SetRangeValue(all As Range, value As Object)
		If all Is Nothing Then Return
		' Same three-part test as SetRangeNumFormat; on a filtered range with hidden cells the
		' value is written area by area and piece by piece.
		If all.Count > 1 AndAlso all.Worksheet.FilterMode AndAlso HasHiddenCells(all) Then
			For Each rng As Range In all.Areas
				Dim pieces As List(Of Range) = SplitHideNoHideRng(rng)
				For Each p As Range In pieces
					' A failing piece is skipped and the loop goes on, so some pieces may change
					' while others keep their old values, and the caller is not told.
					Try
						'可能包含保护单元格
						p.Value = value
					Catch ex As Exception

					End Try

				Next
			Next
		Else
			' On the single-call path a failure leaves the whole range unchanged with no signal to
			' the caller.
			Try
				'可能包含保护单元格
				all.Value = value
			Catch ex As Exception

			End Try

		End If
	End Sub
	''' <summary>
	''' Treats the address as whole columns when PickText finds no run of digits in it, so "A:C"
	''' gives True and "A1:C5" gives False.
	''' </summary>
	Public Shared Function IsEntireCol(iAddr As String) As Boolean
		Dim col As String = "[0-9]+"
		Dim txt As String = VelnoMex.Utils.RegexHelper.PickText(iAddr, col)
		Return String.IsNullOrEmpty(txt)
	End Function
	''' <summary>
	''' 给定行地址
	''' </summary>
	''' <param name="iAddr"></param>
	''' <returns></returns>
	''' 
	Public Shared Function IsEntireRow(iAddr As String) As Boolean
		' Treats the address as whole rows when PickText finds no letter in it, so "3:5" gives
		' True and "A3:C5" gives False; the character class also lists a comma, so a comma in the
		' address counts like a letter here.
		Dim row As String = "[A-Z,a-z]+"
		Dim txt As String = VelnoMex.Utils.RegexHelper.PickText(iAddr, row)
		Return String.IsNullOrEmpty(txt)
	End Function
	''' <summary>
	''' 是否是列和行（20221229 处理空单元格）
	''' </summary>
	''' <param name="all"></param>
	''' <returns></returns>
	''' 
	Public Shared Function IsEntireRowOrCol(all As Range) As Boolean
		On Error Resume Next
		If all Is Nothing Then Return False
		Dim ws As Worksheet = all.Worksheet
		' Compares the range's row and column counts with the sheet's, so "A:A" (every row) or
		' "2:2" (every column) gives True and "A1:Z100" gives False; for a multi-area range the
		' counts come from its first area.
		Dim arows As Long = all.Rows.Count
		Dim acols As Long = all.Columns.Count
		Dim wrows As Long = ws.Rows.Count
		Dim wcols As Long = ws.Columns.Count
		If arows >= wrows Or acols >= wcols Then
			Return True
		Else
			Return False
		End If

	End Function

    ''' <summary>
    ''' 计算单元格数量，超过数量返回true
    ''' </summary>
    ''' <param name="r"></param>
    ''' <param name="maxCount"></param>
    ''' <returns></returns>
    ''' 
    Public Shared Function IsTooManyCells(r As Range, Optional ByVal maxCount As Long = 65530) As Boolean
		On Error Resume Next
		' A missing range is reported as too many cells, so callers refuse Nothing the same way as
		' an oversized range. CountLarge is used because Count can overflow on very large ranges
		' such as a whole sheet.
		If r Is Nothing Then Return True
		If r.Cells.CountLarge > maxCount Then
			Return True
		End If

		Return False
	End Function

	''' <summary>
	''' 是否是合并单元格的第一个cell 
	''' </summary>
	''' <param name="r"></param>
	''' <returns></returns>
	''' 
	Public Shared Function IsFirstMergeCell(r As Range) As Boolean
		On Error Resume Next
		' For a cell that is not merged, MergeArea is the cell itself, so any single unmerged cell
		' returns True; a multi-cell r returns False because its address such as "$A$1:$B$2" never
		' equals one cell's address. IsMergeCellsFirst below differs by requiring MergeCells
		' first.
		If Not IsNothing(r.MergeArea) Then
			If r.MergeArea.Cells(1, 1).Address = r.Address() Then Return True
		End If
		Return False
	End Function

	''' <summary>
	''' 是否是合并单元格的第一个
	''' </summary>
	''' <param name="r"></param>
	''' <returns></returns>
	Public Shared Function IsMergeCellsFirst(r As Range) As Boolean
		On Error Resume Next
		' Unlike IsFirstMergeCell, an unmerged cell returns False here because MergeCells must be
		' True; only the top-left cell of a merged block passes.
		If r.MergeCells Then
			If Not IsNothing(r.MergeArea) Then
				If r.MergeArea.Cells(1, 1).Address = r.Address() Then Return True
			End If
		End If
		Return False
	End Function
    ''' <summary>
    '''合并单元格的中间行或列
    ''' </summary>
    ''' <param name="cell1"></param>
    ''' <returns></returns>
    ''' 
    Public Shared Function IsMergeCellsMid(cell1 As Range) As Boolean
		On Error Resume Next
		With cell1
			' True only for a cell that is merged but is not the top-left of its merge area, e.g.
			' B1 inside merged A1:C1; A1 itself and unmerged cells give False.
			If .MergeCells Then
				If .MergeArea.Cells(1, 1).Address = .Address Then
					Return False
				Else
					Return True
				End If
			End If
		End With
		Return False
	End Function
	''' <summary>
	''' 是否包含合并单元格
	''' </summary>
	''' <param name="area"></param>
	''' <returns></returns>
	''' 
	Public Shared Function HasMergeCells(area As Range) As Boolean
		On Error Resume Next
		' Excel's MergeCells is True when every cell is merged, False when none is, and a
		' null-like value for a mixture; the IsNothing test adds a Nothing result to the True
		' case.
		If area.MergeCells Or IsNothing(area.MergeCells) Then
			Return True
		Else
			Return False
		End If
	End Function
	''' <summary>
	''' 是否包含隐藏单元格
	''' </summary>
	''' <param name="all"></param>
	''' <returns></returns>
	''' 
	Public Shared Function HasHiddenCells(all As Range) As Boolean
		On Error Resume Next
		Dim app As Excel.Application = all.Application
		Dim totalcount As Integer = all.Cells.Count
		Dim hidecount As Integer
		Dim overlap As Excel.Range
		' Single cell: SpecialCells on one cell looks at the whole sheet, so the visible cells it
		' finds are intersected with all; a hidden cell leaves no overlap and the method returns
		' True.
		If totalcount = 1 Then
			overlap = all.SpecialCells(XlCellType.xlCellTypeVisible)
			overlap = app.Intersect(all, overlap)
			Return overlap Is Nothing
		End If
		' Several cells: a visible count equal to the total means nothing is hidden, so A1:A10
		' with rows 3 and 4 hidden gives 10 against 8 and returns True.
		hidecount = all.SpecialCells(XlCellType.xlCellTypeVisible).Cells.Count
		If totalcount > 0 And hidecount > 0 Then
			If totalcount = hidecount Then Return False Else Return True
		End If
		' Reached when the visible count is zero, for example when SpecialCells raised an error
		' that Resume Next skipped; the relative addresses are then compared, and if the visible
		' lookup failed addr2 stays unset and the result is True.
		Dim addr1 As String = all.Address(False, False)
		Dim addr2 As String = all.SpecialCells(XlCellType.xlCellTypeVisible).Address(False, False)
		If addr1 = addr2 Then
			Return False
		Else
			Return True
		End If
	End Function

	''' <summary>
	''' 获取选择范围内的所有透视表
	''' </summary>
	''' <param name="tar"></param>
	''' <param name="pAddrs">透视表名:第一个单元格地址</param>
	''' <returns></returns>
	Public Shared Function HasPivot(tar As Range, ByRef pAddrs As Dictionary(Of String, String)) As Boolean
		Dim hp As Boolean = False

		If tar.Worksheet.PivotTables().Count = 0 Then Return False
		Dim app As Excel.Application = tar.Application
		' pAddrs must be a live dictionary from the caller and is added to, not cleared, so a name
		' already in it makes Add throw. Each pivot on tar's sheet whose TableRange2 (page fields
		' included) overlaps tar maps its name to the top-left cell of the overlap, not of the
		' pivot itself.
		For Each pt As Excel.PivotTable In tar.Worksheet.PivotTables()
			Dim pr As Excel.Range = pt.TableRange2
			Dim overlap As Excel.Range = app.Intersect(tar, pr)
			If overlap Is Nothing Then
			Else
				hp = True
				pAddrs.Add(pt.Name, overlap.Cells(1, 1).Address)
			End If
		Next
        Return hp
	End Function
	''' <summary>
	''' 获取选择范围内的所有透视表
	''' </summary>
	''' <param name="tar"></param>
	''' <returns></returns>
	Public Shared Function HasPivot(tar As Range) As Boolean
		' Same overlap test as the other overload, but it stops at the first pivot that touches
		' tar and records nothing.
		Dim hp As Boolean = False
		Dim app As Excel.Application = tar.Application
		If tar.Worksheet.PivotTables().Count = 0 Then Return False
		For Each pt As Excel.PivotTable In tar.Worksheet.PivotTables()
			Dim pr As Excel.Range = pt.TableRange2
			Dim overlap As Excel.Range = app.Intersect(tar, pr)
			If overlap Is Nothing Then
			Else
				hp = True
				Exit For
			End If
		Next
        Return hp
	End Function
	''' <summary>
	''' 指定区域是否包含在大区域内
	''' </summary>
	''' <param name="bigRange"></param>
	''' <param name="smallRange"></param>
	''' <returns></returns>
	''' 
	Public Shared Function IsContainRange(bigRange As Range, smallRange As Range) As Boolean
		' Uses each range's top-left cell and size (the first area when there are several) and
		' does not compare sheets. Example: B2:D5 holds C3:D4 because 2<=3, 2<=3, 5>=4 and 4>=4;
		' edges may coincide, so a range contains itself.
		Dim bigStartRow As Integer = bigRange.Row
		Dim bigStartCol As Integer = bigRange.Column
		Dim bigEndRow As Integer = bigRange.Row + bigRange.Rows.Count - 1
		Dim bigEndCol As Integer = bigRange.Column + bigRange.Columns.Count - 1

		Dim smallStartRow As Integer = smallRange.Row
		Dim smallStartCol As Integer = smallRange.Column
		Dim smallEndRow As Integer = smallRange.Row + smallRange.Rows.Count - 1
		Dim smallEndCol As Integer = smallRange.Column + smallRange.Columns.Count - 1

		If bigStartRow <= smallStartRow AndAlso bigStartCol <= smallStartCol AndAlso bigEndRow >= smallEndRow AndAlso bigEndCol >= smallEndCol Then
			Return True
		Else
			Return False
		End If
	End Function
	''' <summary>
	''' 是否大小相同
	''' </summary>
	''' <param name="range1"></param>
	''' <param name="range2"></param>
	''' <returns></returns>
	''' 
	Public Shared Function IsRangeSameSize(range1 As Range, range2 As Range) As Boolean
		' Compares only row and column counts, not position, so A1:B3 and F10:G12 count as the
		' same size; for a multi-area range the first area's counts are used.
		Dim range1Rows As Integer = range1.Rows.Count
		Dim range1Cols As Integer = range1.Columns.Count
		Dim range2Rows As Integer = range2.Rows.Count
		Dim range2Cols As Integer = range2.Columns.Count

		If range1Rows = range2Rows AndAlso range1Cols = range2Cols Then
			Return True
		Else
			Return False
		End If
	End Function

    ''' <summary>
    ''' 两个区域形状是否相同
    ''' </summary>
    ''' <param name="tars"></param>
    ''' <param name="tarc"></param>
    ''' <returns></returns>
    ''' 
    Public Shared Function HasSameRowCol(tars As Range, tarc As Range) As Boolean
        '单个区域
        If tars.Areas.Count = 1 Then
            ' With a single-area tars, a multi-area tarc never matches; otherwise only the row and
            ' column counts are compared.
            If tarc.Areas.Count > 1 Then Return False
            If tars.Rows.Count = tarc.Rows.Count And tars.Columns.Count = tarc.Columns.Count Then Return True Else Return False
        End If
        '整体区域
        Dim rngAroundFirst As Range = RangeMergeHelper.GetAroundRectRange(tars)
        Dim rngAroundSecond As Range = RangeMergeHelper.GetAroundRectRange(tarc)
        If rngAroundFirst.Rows.Count = rngAroundSecond.Rows.Count And rngAroundFirst.Columns.Count = rngAroundSecond.Columns.Count Then
            '整体一致则要求每一个对应的单元格均一致
            Dim flagFirst(,) As Integer = RangeMergeHelper.FillRectRangeFlag(tars)
            Dim flagSecond(,) As Integer = RangeMergeHelper.FillRectRangeFlag(tarc)
            For i As Integer = 1 To rngAroundFirst.Rows.Count
                For j As Integer = 1 To rngAroundFirst.Columns.Count
                    If flagFirst(i, j) <> flagSecond(i, j) Then Return False
                Next
            Next
            Return True
        Else
            Return False
        End If
    End Function

	''' <summary>
	''' 列标转数字
	''' </summary>
	''' <param name="txt"></param>
	''' <returns></returns>
	''' 
	Public Shared Function LetterToInt(txt As String) As Integer
		On Error Resume Next
		Dim numArray As String() = {"A"}
		Dim num As Integer = 0
		Dim col As String = "[A-Z,a-z]+"
		' Keeps only the letters of txt, so "$AB$12" gives "AB", and reads them as base 26 with
		' A=1: "AB" is 1*26 + 2 = 28. Asc(ch) - 64 maps only upper-case A-Z to 1-26, so callers
		' must pass upper-case letters; text with no letters gives 0.
		Dim columnName As String = VelnoMex.Utils.RegexHelper.PickText(txt, col)
		Dim chars As Char() = columnName.ToCharArray()
		For i As Integer = 0 To chars.Length - 1
			num = CInt(num + (Asc(chars(i)) - 64) * System.Math.Pow(26, chars.Length - 1 - i))
		Next
		Return num
	End Function
	''' <summary>
	''' 列转列标
	''' </summary>
	''' <param name="column"></param>
	''' <returns></returns>
	''' 
	Public Shared Function IntToLetter(column As Integer) As String
		Dim colLetter As String = ""
		If column < 1 Then Return ""
		Dim list As List(Of String) = New List(Of String)()
		' Bijective base 26: subtracting 1 before each digit makes 26 map to "Z" rather than "A0".
		' Example 28: 27 mod 26 = 1 gives "B", then (27-1)/26 = 1; the next pass gives 0 mod 26 =
		' "A"; digits are inserted at the front, so the result is "AB". Values below 1 return "".
		While column > 0
			column -= 1
			list.Insert(0, Chr(column Mod 26 + 65).ToString())
			column = CInt((column - column Mod 26) / 26)
		End While

		colLetter = String.Join(String.Empty, list.ToArray())
		Return colLetter
	End Function
	''' <summary>
	''' 将地址转化为绝对格式地址
	''' </summary>
	''' <param name="cellAddr"></param>
	''' <returns></returns>
	''' 
	Public Shared Function CellAddressToAbsolute(cellAddr As String) As String
		On Error Resume Next
		Dim absAddr As String = ""
		If cellAddr Is Nothing Then Return ""
		If cellAddr = "" Then Return ""
		' Only a single-cell address is accepted; a colon, Nothing or "" yields "". After any "$"
		' is removed, every digit goes to the row and every letter to the column, so "b$7" gives
		' "$b$7" with the letter case kept.
		If cellAddr.IndexOf(":") >= 0 Then
			Return ""
		End If
		cellAddr = cellAddr.Replace("$", "")
		Dim rowStr As String = System.Text.RegularExpressions.Regex.Replace(cellAddr, "[^0-9]+", "")
		Dim colStr As String = System.Text.RegularExpressions.Regex.Replace(cellAddr, "[^a-zA-Z]+", "")
		absAddr = "$" & colStr & "$" & rowStr
		Return absAddr
	End Function
	''' <summary>
	''' 将范围地址转化为绝对格式地址 20250407
	''' </summary>
	''' <param name="rangeAddr">xx1:xx2</param>
	''' <returns></returns>
	''' 
	Public Shared Function RangeAddressToAbsolute(rangeAddr As String) As String
		If String.IsNullOrEmpty(rangeAddr) Then Return ""
		' "A1:C3" becomes "$A$1:$C$3" by converting each end on its own; an address with more than
		' one colon yields "".
		Dim addrs() As String = rangeAddr.Split(":"c)
		If addrs.Length = 1 Then '单个单元格
			Return CellAddressToAbsolute(addrs(0))
		ElseIf addrs.Length = 2 Then '多个单元格
			Dim startAddr As String = addrs(0)
			Dim endAddr As String = addrs(1)
			Return CellAddressToAbsolute(startAddr) & ":" & CellAddressToAbsolute(endAddr)
		End If
		Return ""
	End Function

	''' <summary>
	''' 获取行号
	''' </summary>
	''' <param name="cellAddress"></param>
	''' <returns></returns>
	''' 
	Public Shared Function ExtractRow(cellAddress As String) As Integer
		' Return Nothing in an Integer function yields 0, so Nothing, "", a range address or text
		' without a usable number all give 0, while "$C$15" gives 15.
		If String.IsNullOrEmpty(cellAddress) Then Return Nothing
		If cellAddress.IndexOf(":") >= 0 Then Return Nothing
		Dim r As Integer = 0
		Dim row As String = "[0-9]+"
		Dim rowStr = VelnoMex.Utils.RegexHelper.PickText(cellAddress, row)
		If Not Integer.TryParse(rowStr, r) Then Return Nothing
		Return r
	End Function

	''' <summary>
	''' 获取列号
	''' </summary>
	''' <param name="cellAddress"></param>
	''' <returns></returns>
	''' 
	Public Shared Function ExtractCol(cellAddress As String) As String
		' Returns the letters PickText finds, e.g. "C" for "$C$15", and "" for Nothing, "" or a
		' range address.
		If String.IsNullOrEmpty(cellAddress) Then Return ""
		If cellAddress.IndexOf(":") >= 0 Then Return ""
		Dim col As String = "[A-Z,a-z]+"
		Dim columnLetter = VelnoMex.Utils.RegexHelper.PickText(cellAddress, col)
		Return columnLetter
	End Function
	''' <summary>
	''' 生成单元格地址
	''' </summary>
	''' <param name="column"></param>
	''' <param name="row"></param>
	''' <param name="absoluteStyle">绝对定位</param>
	''' <returns></returns>
	''' 
	Public Shared Function GenerateCellAddress(column As Integer, row As Integer, Optional absoluteStyle As Boolean = False) As String
		On Error Resume Next
		Dim cellAddress As String = ""
		' A column or row below 1 gives "". Column 28 and row 5 give "AB5", or "$AB$5" with
		' absoluteStyle.
		If column < 1 Or row < 1 Then Return ""
		Dim colLetter As String = IntToLetter(column)
		If colLetter = "" Then Return ""
		If absoluteStyle Then
			cellAddress = "$" & colLetter & "$" & row.ToString
		Else
			cellAddress = colLetter & row.ToString
		End If
		Return cellAddress
	End Function
	''' <summary>
	''' 生成单元格地址
	''' </summary>
	''' <param name="baseRngAddress">起始单元格address</param>
	''' <param name="rowIndex">相对行号</param>
	''' <param name="colIndex">相对列号</param>
	''' <returns></returns>
	''' 
	Public Shared Function GenerateCellAddress(baseRngAddress As String, rowIndex As Integer, colIndex As Integer, Optional absoluteStyle As Boolean = False) As String
		If String.IsNullOrEmpty(baseRngAddress) Then Return ""

		' rowIndex and colIndex are 1-based offsets from the first cell of baseRngAddress: base
		' "C3:E9" with rowIndex 2 and colIndex 1 gives column 3+1-1 = 3 and row 3+2-1 = 4, i.e.
		' "C4". Only the text before the first colon is used.
		Dim addrs() As String = baseRngAddress.Split(":"c)
		If addrs.Length <= 0 Then Return ""
		Dim address1 As String = addrs(0)
		Dim baseRow As Integer = ExtractRow(address1)
		Dim baseCol As Integer = LetterToInt(ExtractCol(address1))
		Return GenerateCellAddress(baseCol + colIndex - 1, baseRow + rowIndex - 1, absoluteStyle)
	End Function

	''' <summary>
	''' 计算偏移地址,返回地址(不含定位符号),只支持单个单元格,不支持区域 
	''' </summary>
	''' <param name="cellAddr"></param>
	''' <param name="offsetRowCount"></param>
	''' <param name="offsetColCount"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GenerateOffsetCellAddress(cellAddr As String, offsetRowCount As Integer, offsetColCount As Integer) As String
		' The offsets are 1-based, so 1 means no move: "B2" with offsetRowCount 3 and
		' offsetColCount 1 gives column 2 and row 2+3-1 = 4, i.e. "B4". Any "$" in the input is
		' dropped from the result.
		Dim newIntCol As Integer = LetterToInt(cellAddr) + offsetColCount - 1
		Dim row As String = "[0-9]+"
		Dim rowStr = VelnoMex.Utils.RegexHelper.PickText(cellAddr, row)
		Dim newRow As Integer = CInt(Val(rowStr) + offsetRowCount - 1)
		Return IntToLetter(newIntCol) & newRow.ToString
	End Function

	''' <summary>
	''' 单元格地址行加n(不支持区域)
	''' </summary>
	''' <param name="cellAddr">$</param>
	''' <param name="num"></param>
	''' <returns></returns>
	''' 
	Public Shared Function CellAddressAddRow(cellAddr As String, num As Integer) As Object
		Dim row As String = "[0-9]+"
		Dim rowStr As String = VelnoMex.Utils.RegexHelper.PickText(cellAddr, row)
		' num is 1-based like the other offset helpers: "$C$5" with num 3 gives row 5+3-1 = 7 and
		' "C7", without "$". The String result is returned typed as Object.
		Dim intRow As Integer = CInt(Val(rowStr) + num - 1)
		row = "[A-Z,a-z]+"
		rowStr = VelnoMex.Utils.RegexHelper.PickText(cellAddr, row) & intRow.ToString
		Return rowStr
	End Function
	''' <summary>
	''' 单元格地址列加n(不支持区域)
	''' </summary>
	''' <param name="cellAddr">$</param>
	''' <param name="num"></param>
	''' <returns></returns>
	''' 
	Public Shared Function CellAddressAddCol(cellAddr As String, num As Integer) As Object
		Dim row As String = "[0-9]+"
		Dim intRow As Integer = CInt(Val(VelnoMex.Utils.RegexHelper.PickText(cellAddr, row)))
		' num is 1-based: "C5" with num 2 gives column 3+2-1 = 4 and "D5"; the row is kept and "$"
		' is dropped.
		Dim intCol As Integer = LetterToInt(cellAddr) + num - 1
		Return IntToLetter(intCol) & intRow.ToString
	End Function
	''' <summary>
	''' 便利区域所有单元格获取其外包矩形内含合并单元格跨越行数最多的行数
	''' </summary>
	''' <param name="tar"></param>
	''' <returns></returns>
	''' 
	Public Shared Function RangeMultiColCount(tar As Range) As Integer
		If tar Is Nothing Then Return 0
		If tar.Areas.Count = 1 Then Return tar.Columns.Count
		' A single area returns its own column count. For several areas MultiAreaDatar supplies a
		' grid (rows, cols, IsInSelection), and a grid column counts once if any of its rows is
		' selected: areas A1:A3 and C1:C3 on a grid over A:C count A and C but not B, giving 2.
		Dim marr As MultiAreaDatar = New MultiAreaDatar(tar, False)
		Dim num As Integer = 0
		For c As Integer = 1 To marr.cols
			For r As Integer = 1 To marr.rows
				If marr.IsInSelection(r, c) Then
					num += 1
					Exit For
				End If
			Next
		Next
		Return num
	End Function
	''' <summary>
	''' 便利区域所有单元格获取其外包矩形内含合并单元格跨越行数最多的行数
	''' </summary>
	''' <param name="tar"></param>
	''' <returns></returns>
	''' 
	Public Shared Function RangeMultiRowCount(tar As Range) As Integer
		If tar Is Nothing Then Return 0
		If tar.Areas.Count = 1 Then Return tar.Rows.Count
		' Row counterpart of RangeMultiColCount: each grid row with at least one selected cell
		' counts once, so areas A1:C1 and A3:C3 give 2.
		Dim marr As MultiAreaDatar = New MultiAreaDatar(tar, False)
		Dim num As Integer = 0
		For r As Integer = 1 To marr.rows
			For c As Integer = 1 To marr.cols
				If marr.IsInSelection(r, c) Then
					num += 1
					Exit For
				End If
			Next
		Next
		Return num
	End Function
	''' <summary>
	''' 获取单元格所在列的列标，支持多个单元格但只返回第一个列标 
	''' </summary>
	''' <param name="oneCell"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetColName(oneCell As Excel.Range) As String
		If oneCell Is Nothing Then Return ""
		' Only the first cell is used; D5:F9 gives "D" because its relative address "D5" loses its
		' digits.
		oneCell = oneCell.Cells(1, 1)
		Dim str As String = oneCell.Address(False, False).ToString.Replace("$", "")
		str = System.Text.RegularExpressions.Regex.Replace(str, "[0-9]+", "")
		Return str
	End Function
	''' <summary>
	''' 获取区域所有的列列名
	''' </summary>
	''' <param name="rng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetColNames(rng As Excel.Range) As String()
		On Error Resume Next
		Dim colNames As New List(Of String)
		' Produces letters for every sheet column from the range's first to its last column (first
		' area), e.g. B2:D9 gives B, C, D.
		Dim startcol As Integer = rng.Column
		Dim endcol As Integer = rng.Column + rng.Columns.Count - 1
		For i As Integer = startcol To endcol
			colNames.Add(IntToLetter(i))
		Next
		Return colNames.ToArray
	End Function
    ''' <summary>
    ''' 获取对应列标的索引，未找到返回-1
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="colName"></param>
    ''' <returns></returns>
    ''' 
    Public Shared Function ColNameToIndex(tar As Range, colName As String) As Integer
        On Error Resume Next
        If tar Is Nothing Then Return -1
        ' Matches colName against each column letter of tar, ignoring case, and returns the
        ' 1-based position inside tar: for tar C1:E9, "d" gives 2. -1 means tar was Nothing or
        ' nothing matched.
        For i As Integer = 1 To tar.Columns.Count
            If GetColName(tar.Cells(1, i)).ToUpper = colName.ToUpper Then Return i
        Next
        Return -1
    End Function
    ''' <summary>
    ''' 获取区域所有列文本
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <returns></returns>
    ''' 
    Public Shared Function GetColTexts(tar As Range) As String()
		Dim colTexts As New List(Of String)
		' For each cell in tar's first row, Address(True, False) gives a form like "C$1";
		' splitting on "$" keeps "C", so the label becomes "列C".
		For Each c As Range In tar.Rows(1).Cells
			colTexts.Add("列" & c.Address(True, False, XlReferenceStyle.xlA1).ToString.Split("$"c)(0))
		Next
		Return colTexts.ToArray
	End Function


	''' <summary>
	''' 获取列名和字段值,用于快捷查询 
	''' </summary>
	''' <returns></returns>
	''' 
	Public Shared Function ReadFieldTexts(rng As Excel.Range) As List(Of String)
		On Error Resume Next
		Dim result As List(Of String) = New List(Of String)
		If rng Is Nothing Then Return result
		Dim colname As String
		Dim fieldtext As String
		Dim f As Excel.Range
		For i As Integer = 1 To rng.Columns.Count
			' Reads one cell per column along the first row and builds labels such as "【D】"
			' followed by the value; text over 12 characters is cut to 12 and ".." added, so
			' "Quarterly revenue" becomes "【D】Quarterly re..". An empty cell gives only the
			' bracketed letter.
			f = rng.Cells(1, 1).Offset(0, i - 1)
			colname = "【" & GetColName(f) & "】"
			If Not f.Value() Is Nothing Then
				fieldtext = f.Value().ToString
				If fieldtext.Length > 12 Then fieldtext = fieldtext.Substring(0, 12) & ".."
			Else
				fieldtext = ""
			End If
			colname &= fieldtext
			result.Add(colname)
		Next
		Return result
	End Function
    ''' <summary>
    ''' 复制行高
    ''' </summary>
    ''' <param name="org"></param>
    ''' <param name="tarCell"></param>
    ''' <returns></returns>
    ''' 
	Public Shared Function CopyRowHeight(org As Range, tarCell As Range) As Boolean
		On Error Resume Next
		' The target is tarCell resized to org's shape, and each row's entire-row height is copied
		' in order; errors are skipped and True is returned regardless, so the result never
		' reports a failure.
		Dim target As Excel.Range = tarCell.Resize(org.Rows.Count, org.Columns.Count)
		Dim i As Integer
		For i = 1 To org.Rows.Count
            target.Rows(i).EntireRow.RowHeight = org.Rows(i).EntireRow.RowHeight
        Next
        Return True
	End Function
    ''' <summary>
    ''' 复制列宽
    ''' </summary>
    ''' <param name="org"></param>
    ''' <param name="tarCell"></param>
    ''' <returns></returns>
    Public Shared Function CopyColWidth(org As Range, tarCell As Range) As Boolean
        On Error Resume Next
        ' Column counterpart of CopyRowHeight: entire-column widths are copied one by one to the
        ' same-shaped block at tarCell, and True comes back even if a step failed.
        Dim target As Excel.Range = tarCell.Resize(org.Rows.Count, org.Columns.Count)
        For i As Integer = 1 To org.Columns.Count
            target.Columns(i).EntireColumn.ColumnWidth = org.Columns(i).EntireColumn.ColumnWidth
        Next
        Return True
    End Function
	''' <summary>
	''' 避免跟合并单元格不冲突的添加框线，效率更高
	''' </summary>
	''' <param name="r">区域只含一个矩形</param>
	''' <param name="isOutterBorder"></param>
	''' 
	Public Shared Sub SetBorder(r As Range, Optional isOutterBorder As Boolean = False)
		On Error Resume Next
		' Without isOutterBorder the Borders collection as a whole gets thin, continuous,
		' automatic-colour lines; with it only the four outer edges are set and any inside lines
		' stay as they were. Errors are skipped.
		If Not isOutterBorder Then
			With r.Borders
				.LineStyle = XlLineStyle.xlContinuous
				.ColorIndex = XlColorIndex.xlColorIndexAutomatic
				.Weight = XlBorderWeight.xlThin
			End With
		Else
			With r.Borders(XlBordersIndex.xlEdgeTop)
				.LineStyle = XlLineStyle.xlContinuous
				.ColorIndex = XlColorIndex.xlColorIndexAutomatic
				.Weight = XlBorderWeight.xlThin
			End With
			With r.Borders(XlBordersIndex.xlEdgeBottom)
				.LineStyle = XlLineStyle.xlContinuous
				.ColorIndex = XlColorIndex.xlColorIndexAutomatic
				.Weight = XlBorderWeight.xlThin
			End With
			With r.Borders(XlBordersIndex.xlEdgeLeft)
				.LineStyle = XlLineStyle.xlContinuous
				.ColorIndex = XlColorIndex.xlColorIndexAutomatic
				.Weight = XlBorderWeight.xlThin
			End With
			With r.Borders(XlBordersIndex.xlEdgeRight)
				.LineStyle = XlLineStyle.xlContinuous
				.ColorIndex = XlColorIndex.xlColorIndexAutomatic
				.Weight = XlBorderWeight.xlThin
			End With
		End If


	End Sub

	''' <summary>
	''' 清除所有框线
	''' </summary>
	''' <param name="r"></param>
	'''  xlDiagonalDown	5	单元格内从左上到右下的边框
	'''  xlDiagonalUp	6	单元格内从左下到右上的边框
	'''  xlEdgeBottom	9	单元格下面的边框
	''' xlEdgeLeft	7	单元格左边框
	''' xlEdgeRight	10	单元格右边框
	''' xlEdgeTop	8	单元格上边框
	''' xlInsideHorizontal	12	除去限定区域外所有单元格的水平边框
	''' xlInsideVertical	11	除去限定区域外所有单元格的垂直边框
	''' 
	Public Shared Sub ClearAllBorder(r As Range)
		On Error Resume Next
		' Sets each of the eight border kinds to none one at a time; errors are skipped, so a kind
		' that does not apply, such as inside lines on a single cell, does not stop the rest.
		r.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = XlLineStyle.xlLineStyleNone
		r.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlLineStyleNone
		r.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
		r.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
		r.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
		r.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
		r.Borders(XlBordersIndex.xlInsideVertical).LineStyle = XlLineStyle.xlLineStyleNone
		r.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlLineStyleNone
	End Sub

    ''' <summary>
    ''' 设置单元格内部分文字颜色
    ''' </summary>
    ''' <param name="curCell"></param>
    ''' <param name="start"></param>
    ''' <param name="length"></param>
    ''' <param name="fg"></param>
    Public Shared Sub SetCellFontColor(curCell As Excel.Range, start As Integer, length As Integer, fg As System.Drawing.Color)
        On Error Resume Next
        ' start is the 1-based position of the first character and length the count, so start 3
        ' and length 2 colour the third and fourth characters; ToOle converts the .NET colour to
        ' the OLE integer that Font.Color takes.
        Dim ch As Excel.Characters = curCell.Characters(start, length)
        ch.Font.Color = System.Drawing.ColorTranslator.ToOle(fg)
    End Sub

    ''' <summary>
    '''获取选中或活动单元格，合法返回select可能修改
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public Shared Function GetSelection_ResizeIfEntireRowCol() As Excel.Range
		On Error Resume Next
		Dim all As Excel.Range
		' If the selection is not a range the assignment fails and, with errors resumed, all stays
		' Nothing, so Nothing is returned.
		all = GLB.xlApp.Selection
		If all Is Nothing Then Return Nothing
		Dim ws As Worksheet = all.Worksheet
		Dim arows As Long = all.Rows.Count
		Dim acols As Long = all.Columns.Count
		Dim wrows As Long = ws.Rows.Count
		Dim wcols As Long = ws.Columns.Count
		' A selection of whole rows or columns is cut down by GetMaxAreaByUsedMaxRowCol and that
		' block is selected while the user is asked; OK keeps the smaller block, Cancel reselects
		' the original and returns Nothing.
		If arows >= wrows Or acols >= wcols Then
			Dim r As Range = GetMaxAreaByUsedMaxRowCol(all)
			Dim addr As String = r.Address(False, False)
			r.Select()
			If CommHelper.MSGTT("不能选择整行或整列。" & vbCrLf & "将自动转为有效选区:" & addr & "，是否继续？", MsgBoxStyle.OkCancel, "方方格子") = MsgBoxResult.Ok Then
				all = r
			Else
				all.Select()
				Return Nothing
			End If
		End If
		Return all
	End Function

    ''' <summary>
    ''' 获取最大范围
    ''' </summary>
    ''' <param name="all"></param>
    ''' <returns></returns>
    ''' 
    Private Shared Function GetMaxAreaByUsedMaxRowCol(all As Excel.Range) As Excel.Range
		On Error Resume Next
		Dim ws As Worksheet = all.Worksheet
		Dim arows As Long = all.Rows.Count
		Dim acols As Long = all.Columns.Count
		Dim wrows As Long = ws.Rows.Count
		Dim wcols As Long = ws.Columns.Count
		Dim re As Excel.Range = all
		Dim sRow As Long = all.Row
		Dim eRow As Long = sRow + all.Rows.Count - 1
		Dim sCol As Long = all.Column
		Dim eCol As Long = sCol + all.Columns.Count - 1
		Dim usedRng As Excel.Range = ws.UsedRange
		Dim usedSRow As Long = usedRng.Row
		Dim usedERow As Long = usedSRow + usedRng.Rows.Count - 1
		Dim usedSCol As Long = usedRng.Column
		Dim usedECol As Long = usedSCol + usedRng.Columns.Count - 1
		Dim rowEnd As Long, colEnd As Long
		'选择整行或整列
		rowEnd = eRow
		colEnd = eCol
		If arows >= wrows Then rowEnd = usedERow
		If acols >= wcols Then colEnd = usedECol
		re = ws.Range(ws.Cells(sRow, sCol), ws.Cells(rowEnd, colEnd))
		Return re
	End Function


    ''' <summary>
    ''' 获取能处理不超范围的区域，并从最大行和列调整
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetValidRange_ResizeIfEntireRowCol(all As Excel.Range) As Excel.Range
		On Error Resume Next
		If all Is Nothing Then Return Nothing
		Dim ws As Worksheet = all.Worksheet
		Dim arows As Long = all.Rows.Count
		Dim acols As Long = all.Columns.Count
		Dim wrows As Long = ws.Rows.Count
		Dim wcols As Long = ws.Columns.Count
		' Same whole-row or whole-column handling as GetSelection_ResizeIfEntireRowCol, but for a
		' range passed in; it still selects the trimmed block while asking and reselects all on
		' Cancel.
		If arows >= wrows Or acols >= wcols Then
			Dim r As Range = GetMaxAreaByUsedMaxRowCol(all)
			Dim addr = r.Address(False, False)
			r.Select()
			If CommHelper.MSGTT("不能选择整行或整列。" & vbCrLf & "将自动转为有效选区: " & addr & "，是否继续？", MsgBoxStyle.OkCancel, "方方格子") = MsgBoxResult.Ok Then
				all = r
			Else
				all.Select()
				Return Nothing
			End If
		End If
		Return all
	End Function
	''' <summary>
	''' 根据基础区域resize相同行列区域 
	''' </summary>
	''' <param name="baseRng"></param>
	''' <param name="resizeRng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function ResizeSameRowCols(baseRng As Excel.Range, ByRef resizeRng As Excel.Range) As Boolean
		If baseRng Is Nothing Or resizeRng Is Nothing Then Return False
		Try
			' resizeRng becomes its first cell resized to baseRng's first area, and each later
			' area of baseRng is added at the same row and column offset from that first area.
			' Example: base A1:B2 and D5:D6 with resizeRng G10 gives G10:H11 plus J14:J15, offset
			' 4 rows and 3 columns. On an exception the result is False and resizeRng may already
			' be partly changed.
			resizeRng = resizeRng.Cells(1, 1)
			Dim ws As Excel.Worksheet = resizeRng.Worksheet
			resizeRng = resizeRng.Resize(baseRng.Rows.Count, baseRng.Columns.Count)
			Dim br As Integer = baseRng.Areas(1).Row
			Dim bc As Integer = baseRng.Areas(1).Column
			For i As Integer = 2 To baseRng.Areas.Count
				Dim tmprng As Excel.Range = baseRng.Areas(i)
				Dim unionrng As Excel.Range = resizeRng.Areas(1).Resize(tmprng.Rows.Count, tmprng.Columns.Count).Offset(tmprng.Row - br, tmprng.Column - bc)
				resizeRng = GLB.xlApp.Union(resizeRng, unionrng)
			Next
			Return True
		Catch ex As Exception
			Return False
		End Try
	End Function
	''' <summary>
	''' 获取区域内的实际行列范围
	''' </summary>
	''' <param name="all"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetRowColUsedRange(all As Excel.Range) As Excel.Range
		On Error Resume Next
		If all Is Nothing Then Return Nothing
		Dim resultSR As Object = all.Cells(1, 1)
		' A single blank cell gives Nothing. Trimming only happens when all is one row or one
		' column; a block of several rows and columns is returned as it is.
		If all.Cells.Count = 1 And String.IsNullOrEmpty(resultSR.value?.ToString()) Then
			Return Nothing
		End If
		Dim resultER As Object = all.Cells(all.Rows.Count, all.Columns.Count)
		Dim restemp As Range
		' One row: a blank first cell is moved right with End(xlToRight) and a blank last cell
		' left with End(xlToLeft). For A1:H1 with data in C1:F1 the result is C1:F1; if the jump
		' right passes column H there is no data and Nothing comes back.
		If all.EntireRow.Count = 1 Then
			If String.IsNullOrEmpty(resultSR.value?.ToString()) Then
				restemp = resultSR.end(XlDirection.xlToRight)
				If restemp.Column > resultER.Column Then
					Return Nothing
				End If
				resultSR = restemp
			End If
			If String.IsNullOrEmpty(resultER.value?.ToString()) Then
				resultER = resultER.end(XlDirection.xlToLeft)
			End If

		End If
		' Same trimming down a single column, using End(xlDown) for the start and End(xlUp) for
		' the end.
		If all.EntireColumn.Count = 1 Then
			If String.IsNullOrEmpty(resultSR.value?.ToString()) Then
				restemp = resultSR.end(XlDirection.xlDown)
				If restemp.Row > resultER.Row Then
					Return Nothing
				End If
				resultSR = restemp
			End If
			If String.IsNullOrEmpty(resultER.value?.ToString()) Then
				resultER = resultER.end(XlDirection.xlUp)
			End If
		End If
		Dim resultAll As Object = all.Worksheet.Range(resultSR, resultER)
		Return resultAll
	End Function
    ''' <summary>
    ''' 获取有效起始cell行地址
    ''' </summary>
    ''' <param name="startCell"></param>
    ''' <returns></returns>
    ''' 
    Public Shared Function GetMaxRowIndex(startCell As Range) As Long
		On Error Resume Next
		If startCell Is Nothing Then Return -1
		Dim maxRow As Long = startCell.Worksheet.Rows.Count
		Dim lastRow As Long = 1

		' End(xlUp) from the sheet's last row in startCell's column finds the lowest non-empty
		' cell; the result is raised to startCell.Row when the data ends above it, and -1 means
		' startCell was Nothing.
		Dim tmplast As Long = startCell.Worksheet.Cells(maxRow, startCell.Column).End(XlDirection.xlUp).Row
		If tmplast > lastRow Then lastRow = tmplast
		If lastRow < startCell.Row Then lastRow = startCell.Row


		Return lastRow
	End Function

    ''' <summary>
    '''获取包含有效起始cell下指定行数内的空白cell并返回该cell地址 
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetLastBlankRow(startCell As Range, cols As Integer, ByRef r As Range) As Boolean
		On Error Resume Next
		If startCell Is Nothing Then Return False
		If cols < 0 Then Return False
		Dim maxRow As Long = startCell.Worksheet.Rows.Count
		If startCell.Column + cols - 1 > startCell.Worksheet.Columns.Count Then Return False
		r = Nothing
		Dim lastRow As Long = 1
		Dim tmplast As Long
		For i As Long = 1 To cols
			' For each of the cols columns from startCell's column, End(xlUp) from the sheet
			' bottom plus 1 is the first row below that column's data; the largest wins and is
			' never above startCell. Example: columns B:C with data ending at rows 10 and 14 give
			' row 15. An empty column yields 2, since End(xlUp) stops at row 1; cols 0 leaves row
			' 1, raised to startCell.Row.
			tmplast = startCell.Worksheet.Cells(maxRow, startCell.Column + i - 1).End(XlDirection.xlUp).Row + 1
			If tmplast > lastRow Then lastRow = tmplast
		Next
		If lastRow < startCell.Row Then lastRow = startCell.Row
		r = startCell.Worksheet.Cells(lastRow, startCell.Column)
		Return True
	End Function
	''' <summary>
	'''获取不包含第一行的区域
	''' </summary>
	''' <param name="rng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetWithoutFirstRow(rng As Excel.Range) As Excel.Range
		On Error Resume Next
		If rng Is Nothing Then Return Nothing
		' Only the first area is used; a one-row range has nothing left and returns Nothing.
		If rng.Areas.Count > 1 Then rng = rng.Areas(1)
		If rng.Rows.Count = 1 Then Return Nothing
		Return rng.Worksheet.Range(rng.Cells(2, 1), rng.Cells(rng.Rows.Count, rng.Columns.Count))
	End Function
	''' <summary>
	''' Column counterpart of GetWithoutFirstRow: first area only, Nothing for a single column,
	''' otherwise every column from the second on.
	''' </summary>
	Public Shared Function GetWithoutFirstCol(rng As Excel.Range) As Excel.Range
		On Error Resume Next
		If rng Is Nothing Then Return Nothing
		If rng.Areas.Count > 1 Then rng = rng.Areas(1)
		If rng.Columns.Count = 1 Then Return Nothing
		Return rng.Worksheet.Range(rng.Cells(1, 2), rng.Cells(rng.Rows.Count, rng.Columns.Count))
	End Function
    ''' <summary>
    ''' 获取不包含最后一行的区域
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' 
	Public Shared Function GetWithoutLastRow(rng As Excel.Range) As Excel.Range
		On Error Resume Next
		If rng Is Nothing Then Return Nothing
		If rng.Areas.Count > 1 Then rng = rng.Areas(1)
		If rng.Rows.Count = 1 Then Return Nothing
		Return rng.Worksheet.Range(rng.Cells(1, 1), rng.Cells(rng.Rows.Count - 1, rng.Columns.Count))
	End Function
	''' <summary>
	'''获取不包含最后一列的区域
	''' </summary>
	''' <param name="rng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetWithoutLastCol(rng As Excel.Range) As Excel.Range
		On Error Resume Next
		If rng Is Nothing Then Return Nothing
		If rng.Areas.Count > 1 Then rng = rng.Areas(1)
		If rng.Columns.Count = 1 Then Return Nothing
		Return rng.Worksheet.Range(rng.Cells(1, 1), rng.Cells(rng.Rows.Count, rng.Columns.Count - 1))
	End Function
    ''' <summary>
    ''' 获取单元格在区域内的相对索引范围
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="bRow"></param>
    ''' <param name="bCol"></param>
    ''' <param name="rows"></param>
    ''' <param name="cols"></param>
    ''' <returns></returns>
    ''' 
	Public Shared Function PartRange(tar As Range, bRow As Integer, bCol As Integer, rows As Integer, cols As Integer) As Range
		Try
			Dim re As Excel.Range
			Dim ws As Excel.Worksheet = tar.Worksheet
			Dim addr1 As Excel.Range = tar.Cells(bRow, bCol)
			' bRow and bCol are 1-based inside tar, and the end is clamped to tar's edge. Example:
			' tar A1:D10 with bRow 8, bCol 2, rows 5, cols 2: 8+5 = 13 passes 10 so the end row is
			' 10, 2+2 = 4 does not pass 4 so the end column is 3, giving B8:C10. Errors return
			' Nothing.
			Dim addr2Row As Integer = If(bRow + rows > tar.Rows.Count, tar.Rows.Count, bRow + rows - 1)
			Dim aadr2Col As Integer = If(bCol + cols > tar.Columns.Count, tar.Columns.Count, bCol + cols - 1)
			Dim addr2 As Excel.Range = tar.Cells(addr2Row, aadr2Col)
			re = ws.Range(addr1, addr2)
			Return re
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	''' <summary>
	''' 生成区域
	''' </summary>
	''' <param name="sh"></param>
	''' <param name="rows">行索引</param>
	''' <param name="cols">列索引</param>
	''' <returns></returns>
	Public Shared Function GenerateRange(sh As Excel.Worksheet, rows As List(Of Integer), cols As List(Of Integer)) As Excel.Range
		If rows.Count <> cols.Count Then Return Nothing
		Dim addrs As New List(Of String)
		Dim address As String = String.Empty
		For i As Integer = 0 To rows.Count - 1
			Dim cell As String = GenerateCellAddress(cols(i), rows(i))
			' Cell addresses are joined with commas; once a string reaches 240 characters it is
			' closed and a new one begun, and the last cell always closes the final string. Each
			' string becomes one sheet Range, and RangeMergeHelper.UnionRange joins them. Example:
			' rows {2, 5} with cols {1, 3} give the single string "A2,C5".
			If Not i = rows.Count - 1 Then
				If Not address.Length < 240 Then
					addrs.Add(address.TrimEnd(","c))
					address = String.Concat(cell, ",")
				Else
					address = String.Concat(address, cell, ",")
				End If
			Else
				address = String.Concat(address, cell, ",")
				addrs.Add(address.TrimEnd(","c))
			End If
		Next
		Dim r As Excel.Range
		Dim rngs As New List(Of Excel.Range)
		For Each s As String In addrs
			r = sh.Range(s)
			rngs.Add(r)
		Next
		Return RangeMergeHelper.UnionRange(rngs)
	End Function
	''' <summary>
	''' 生成区域，适用于创建大区域
	''' </summary>
	''' <param name="baseRange">起始区域</param>
	''' <param name="rows">行索引</param>
	''' <param name="cols">列索引</param>
	''' <returns></returns>
	Public Shared Function GenerateRange(baseRange As Excel.Range, rows As List(Of Integer), cols As List(Of Integer)) As Excel.Range
		If rows.Count <> cols.Count Then Return Nothing
		'计算 baseRange 的偏移量（相对于 Cells(1,1) 的位置）
		Dim rowOffset As Integer = baseRange.Rows(1).Row - 1
		Dim colOffset As Integer = baseRange.Columns(1).Column - 1
		'存放每个区域的单元格地址
		Dim addrs As New List(Of String)
		Dim address As String = String.Empty
		For i As Integer = 0 To rows.Count - 1
			'计算单元格地址时加上偏移量
			Dim cell As String = GenerateCellAddress(cols(i) + colOffset, rowOffset + rows(i))
			If Not i = rows.Count - 1 Then
				If Not address.Length < 240 Then
					addrs.Add(address.TrimEnd(","c))
					address = String.Concat(cell, ",")
				Else
					address = String.Concat(address, cell, ",")
				End If
			Else
				address = String.Concat(address, cell, ",")
				addrs.Add(address.TrimEnd(","c))
			End If
		Next

		'获取 baseRange 所在的工作表
		Dim sheet As Excel.Worksheet = baseRange.Worksheet
		Dim rngs As New List(Of Excel.Range)

		'根据生成的地址字符串，创建 Excel.Range 对象
		For Each s As String In addrs
			Dim r As Excel.Range = sheet.Range(s)
			rngs.Add(r)
		Next

		'合并所有创建的区域
		Return RangeMergeHelper.UnionRange(rngs)
	End Function
    ''' <summary>
    ''' 拆分已隐藏和未隐藏的区域
    ''' </summary>
    ''' <param name="all"></param>
    ''' <returns></returns>
	Public Shared Function SplitHideNoHideRng(all As Excel.Range, Optional onlyFilter As Boolean = True) As List(Of Range)
		Dim pieces As New List(Of Range)
		If all Is Nothing Then Return pieces
		Dim rt As RangeSplit = New RangeSplit(all, 0)
		' With onlyFilter True the split happens only on a filtered sheet with hidden cells; with
		' False any multi-cell range is split. A single cell, or a range that is not split, comes
		' back as whatever RangeList holds after construction.
		If all.Cells.Count > 1 Then
			If (Not onlyFilter) Or (all.Worksheet.FilterMode AndAlso HasHiddenCells(all)) Then
				rt.SplitVisbleAndHidden()
			End If
		End If
		pieces = rt.RangeList
		Return pieces
	End Function
	''' <summary>
	''' 获取指定区域的特定单元格组成的区域
	''' </summary>
	''' <param name="aRange"></param>
	''' <param name="aCellType"></param>
	''' <param name="aCellsValue"></param>
	''' <returns></returns>
	''' 
	Public Shared Function SpecialCells(aRange As Excel.Range, aCellType As XlCellType, Optional aCellsValue As Object = 23) As Excel.Range
		If aRange Is Nothing Then Return Nothing
		Try
			' When no cell matches, Excel raises an error, which this wrapper turns into Nothing;
			' aCellsValue is passed to SpecialCells unchanged.
			Return GLB.xlApp.Intersect(aRange, aRange.SpecialCells(aCellType, aCellsValue))
		Catch
			Return Nothing
		End Try
	End Function
    ''' <summary>
    ''' 获取选择范围合法的区域
    ''' </summary>
    ''' <returns></returns>
    ''' 
    Public Shared Function GetSelectionValid() As Excel.Range
		On Error Resume Next
		' A selection that is not a range, such as a shape, fails the DirectCast and, with errors
		' resumed, gives Nothing. The result is the part of the selection inside the used range,
		' or Nothing when they do not meet.
		Dim tar As Excel.Range = DirectCast(GLB.xlApp.Selection, Excel.Range)
		If tar Is Nothing Then Return Nothing
		Dim ws As Worksheet = tar.Worksheet
		Return GLB.xlApp.Intersect(ws.UsedRange, tar)
	End Function
	''' <summary>
	''' Same trimming as GetSelectionValid for a given range, using the range's own Application for
	''' the intersection.
	''' </summary>
	Public Shared Function GetRangeValid(tar As Excel.Range) As Excel.Range
		On Error Resume Next
		If tar Is Nothing Then Return Nothing
		Dim ws As Worksheet = tar.Worksheet
		Return tar.Application.Intersect(ws.UsedRange, tar)
	End Function

    ''' <summary>
    ''' 获取工作表实际使用的区域
    ''' </summary>
    ''' <param name="ws">工作表</param>
    ''' <param name="isRealDataArea">实际数据区域（可用于复制数据区域到邮件或分发程序）</param>
    ''' <returns></returns>
	Public Shared Function GetUsedRange(ws As Excel.Worksheet, Optional isRealDataArea As Boolean = False) As Excel.Range

		Dim arealData As Excel.Range = ws.UsedRange
		' Without isRealDataArea the sheet's UsedRange is returned untouched, formatting-only
		' cells included.
		If Not isRealDataArea Then Return arealData
		If arealData Is Nothing Then Return Nothing
		If arealData.Rows.Count = 1 And arealData.Columns.Count = 1 Then Return arealData
		Dim beginCell As Excel.Range = Nothing
		' Both searches look for any non-empty formula or value going backwards from A1, which
		' wraps to the end of the sheet: by columns this finds a cell in the last used column, by
		' rows one in the last used row, so the column limit comes from beginCell and the row
		' limit from endCell.
		beginCell = ws.Cells.Find(What:="*", After:=ws.Cells(1, 1), LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByColumns, SearchDirection:=XlSearchDirection.xlPrevious, MatchCase:=False)
		Dim endCell As Excel.Range = Nothing
		endCell = ws.Cells.Find(What:="*", After:=ws.Cells(1, 1), LookIn:=XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart, SearchOrder:=XlSearchOrder.xlByRows, SearchDirection:=XlSearchDirection.xlPrevious, MatchCase:=False)
		ws.Cells.Find(What:="")

		' If either search found nothing, the fallback is GetDataRange over UsedRange: a single
		' empty cell is returned as is, otherwise its bottom-right cell is used for both results.
		If beginCell Is Nothing Or endCell Is Nothing Then
			Dim rng As Excel.Range = GetDataRange(ws.UsedRange)
			If rng.Cells.CountLarge = 1 AndAlso GLB.xlApp.WorksheetFunction.CountA(rng) = 0 Then
				Return rng
			End If
			Dim maxRow As Integer = rng.Row + rng.Rows.Count - 1
			Dim maxCol As Integer = rng.Column + rng.Columns.Count - 1
			Dim maxCell As Excel.Range = ws.Cells(maxRow, maxCol)
			endCell = maxCell
			beginCell = maxCell
		End If
		Dim maxR As Integer = endCell.Row
		Dim maxC As Integer = beginCell.Column
		Dim umaxR As Integer = arealData.Cells(1, 1).Row
		Dim umaxC As Integer = arealData.Cells(1, 1).Column
		Dim uMaxR1 As Integer = arealData.Row + arealData.Rows.Count - 1
		Dim uMaxC1 As Integer = arealData.Column + arealData.Columns.Count - 1
		' When UsedRange already ends at the last row and column with content, the result runs
		' from UsedRange's top-left to that corner, or is UsedRange itself if the corner lies
		' above or left of the start.
		If uMaxR1 = maxR And uMaxC1 = maxC Then
			If maxR >= umaxR And maxC >= umaxC Then
				Dim finalUsedRange As Range = ws.Range(ws.Cells(umaxR, umaxC), ws.Cells(maxR, maxC))
				Return finalUsedRange
			Else
				Return arealData
			End If
		Else
			'获取实际行号
			Dim realMaxRow As Integer = GetRealRow(ws, maxR, uMaxR1)
			Dim realMaxCol As Integer = GetRealCol(ws, maxC, uMaxC1)
			Dim finalUsedRange As Range = ws.Range(ws.Cells(umaxR, umaxC), ws.Cells(realMaxRow, realMaxCol))
			Return finalUsedRange
		End If

	End Function
    ''' <summary>
    ''' 获取实际行号
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <param name="maxRow"></param>
    ''' <param name="umaxRow"></param>
    ''' <returns></returns>
    ''' 
    Private Shared Function GetRealRow(ws As Excel.Worksheet, maxRow As Integer, umaxRow As Integer) As Integer
		On Error Resume Next
		' Returns maxRow when UsedRange ends there or earlier, or when every row after it up to
		' umaxRow is blank in the IsRealBlankRange sense.
		If umaxRow <= maxRow Then Return maxRow
		Dim leftRow As Integer = umaxRow
		Dim blankRng As Excel.Range = ws.Range(ws.Rows(maxRow + 1), ws.Rows(umaxRow))
		If IsRealBlankRange(blankRng) Then Return maxRow
		Dim startRow As Integer = maxRow + 1
		Dim endRow As Integer = umaxRow
		' Binary search: when rows tmpRow..endRow are blank endRow drops below tmpRow, otherwise
		' startRow rises to tmpRow, so rows past endRow are known blank. Example with maxRow 20,
		' umaxRow 50 and only row 31 non-blank: 35-50 blank gives end 34, 27-34 not blank gives
		' start 27, 30-34 gives start 30, 32-34 blank gives end 31; the scan then returns 31.
		While startRow < endRow
			If startRow + 1 >= endRow Then Exit While
			Dim tmpRow As Integer = CType(Math.Floor((endRow + startRow) / 2), Integer)
			If tmpRow < startRow Or tmpRow > endRow Then Exit While
			blankRng = ws.Range(ws.Rows(tmpRow), ws.Rows(endRow))
			If IsRealBlankRange(blankRng) = True Then
				endRow = tmpRow - 1
			Else
				startRow = tmpRow
			End If
		End While

		' The few rows left are scanned bottom-up; if none holds content the row before startRow
		' is taken, and the result is kept between maxRow and umaxRow.
		If startRow < endRow Then
			For i As Integer = endRow To startRow Step -1
				Dim rng As Excel.Range = ws.Rows(i)
				If IsRealBlankRange(rng) = False Then
					Return i
				End If
			Next
			leftRow = startRow - 1
		Else
			leftRow = endRow
		End If
		If leftRow < maxRow Then leftRow = maxRow
		If leftRow > umaxRow Then leftRow = umaxRow
		Return leftRow

	End Function

	''' <summary>
	''' 获取实际列号
	''' </summary>
	''' <param name="ws"></param>
	''' <param name="maxCol"></param>
	''' <param name="umaxCol"></param>
	''' <returns></returns>
	''' 
	Private Shared Function GetRealCol(ws As Excel.Worksheet, maxCol As Integer, umaxCol As Integer) As Integer
		On Error Resume Next
		' Column counterpart of GetRealRow, with the same binary search over columns
		' maxCol+1..umaxCol and the same clamping between maxCol and umaxCol.
		If umaxCol <= maxCol Then Return maxCol
		Dim leftCol As Integer = umaxCol
		Dim blankRng As Excel.Range = ws.Range(ws.Columns(maxCol + 1), ws.Columns(umaxCol))
		If IsRealBlankRange(blankRng) Then Return maxCol

		Dim startCol As Integer = maxCol + 1
		Dim endCol As Integer = umaxCol
		While startCol < endCol
			If startCol + 1 >= endCol Then Exit While
			Dim tmpCol As Integer = CType(Math.Floor((endCol + startCol) / 2), Integer)
			If tmpCol < startCol Or tmpCol > endCol Then Exit While
			blankRng = ws.Range(ws.Columns(tmpCol), ws.Columns(endCol))
			If IsRealBlankRange(blankRng) = True Then
				endCol = tmpCol - 1
			Else
				startCol = tmpCol
			End If
		End While

		If startCol < endCol Then
			For i As Integer = endCol To startCol Step -1
				Dim rng As Excel.Range = ws.Columns(i)
				If IsRealBlankRange(rng) = False Then
					Return i
				End If
			Next
			leftCol = startCol - 1
		Else
			leftCol = endCol
		End If
		If leftCol < maxCol Then leftCol = maxCol
		If leftCol > umaxCol Then leftCol = umaxCol
		Return leftCol

	End Function

	''' <summary>
	''' A block counts as blank only when CountA finds nothing and MergeCells is a plain False; any
	''' merged cell in it, or any exception, makes it count as not blank, so empty merged areas keep
	''' their rows and columns in the trimmed results.
	''' </summary>
	Private Shared Function IsRealBlankRange(tar As Range) As Boolean
		Try
			If tar.Application.WorksheetFunction.CountA(tar) > 0 Then Return False
			'过滤合并单元格
			If tar.MergeCells = False Then Return True
			Return False
		Catch ex As Exception
			Return False
		End Try
	End Function

	''' <summary>
	''' 获取实际行列范围（不含空白行列）
	''' </summary>
	''' <param name="tar"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetDataRange(tar As Excel.Range) As Excel.Range
		On Error Resume Next
		If tar Is Nothing Then Return Nothing
		Dim re As Excel.Range = Nothing
		' All four indexes are relative to tar, so the result is built through tar.Cells. When
		' both maxima are 1 only the top-left cell is returned, without checking the minima.
		Dim rowMax As Integer = GetMaxRow(tar)
		Dim colMax As Integer = GetMaxCol(tar)
		If rowMax = 1 And colMax = 1 Then
			re = tar.Cells(1, 1)
		Else
			Dim rowMin As Integer = GetMinRow(tar)
			Dim colMin As Integer = GetMinCol(tar)
			re = tar.Worksheet.Range(tar.Cells(rowMin, colMin), tar.Cells(rowMax, colMax))
		End If
		Return re
	End Function
	''' <summary>
	''' 获取最小行索引
	''' </summary>
	''' <param name="rng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetMinRow(rng As Excel.Range) As Integer
		On Error Resume Next
		If rng Is Nothing Or rng.Rows.Count = 1 Then Return 1
		Dim blankRng As Excel.Range
		Dim startRow As Integer = 1
		Dim endRow As Integer = rng.Rows.Count
		Dim tmpRow As Integer = 1
		Dim leftRow As Integer = 1
		' Finds the first non-blank row inside rng, 1-based: when rows startRow..tmpRow are blank
		' start moves past tmpRow, otherwise end moves to tmpRow. Example with 10 rows and content
		' first at row 4: rows 1-5 not blank gives end 5, rows 1-3 blank gives start 4, and the
		' scan of 4..5 returns 4. A one-row range returns 1.
		While startRow + 1 < endRow
			tmpRow = CType(Math.Floor((startRow + endRow) / 2), Integer)
			blankRng = rng.Worksheet.Range(rng.Rows(startRow), rng.Rows(tmpRow))
			If IsRealBlankRange(blankRng) Then
				startRow = tmpRow + 1
			Else
				endRow = tmpRow
			End If
		End While

		If startRow < endRow Then
			For i As Integer = startRow To endRow
				Dim tmpRng As Excel.Range = rng.Rows(i)
				If Not IsRealBlankRange(tmpRng) Then
					Return i
				End If
			Next
			leftRow = endRow + 1
		Else
			leftRow = startRow
		End If

		Return startRow
	End Function

	''' <summary>
	''' 获取最小列索引
	''' </summary>
	''' <param name="rng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetMinCol(rng As Excel.Range) As Integer
		On Error Resume Next
		If rng Is Nothing Or rng.Columns.Count = 1 Then Return 1
		Dim blankRng As Excel.Range
		Dim startCol As Integer = 1
		Dim endCol As Integer = rng.Columns.Count
		Dim tmpCol As Integer = 1
		Dim leftCol As Integer = 1
		' Column counterpart of GetMinRow; when the final scan finds no column with content,
		' endCol + 1 is returned.
		While startCol + 1 < endCol
			tmpCol = CType(Math.Floor((startCol + endCol) / 2), Integer)
			blankRng = rng.Worksheet.Range(rng.Columns(startCol), rng.Columns(tmpCol))
			If IsRealBlankRange(blankRng) Then
				startCol = tmpCol + 1
			Else
				endCol = tmpCol
			End If
		End While

		If startCol < endCol Then
			For i As Integer = startCol To endCol
				Dim tmpRng As Excel.Range = rng.Columns(i)
				If Not IsRealBlankRange(tmpRng) Then
					Return i
				End If
			Next
			leftCol = endCol + 1
		Else
			leftCol = startCol
		End If

		Return leftCol
	End Function

	''' <summary>
	''' 获取最大行索引
	''' </summary>
	''' <param name="rng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetMaxRow(rng As Excel.Range) As Integer
		On Error Resume Next
		If rng Is Nothing Or rng.Rows.Count = 1 Then Return 1
		Dim blankRng As Excel.Range
		Dim startRow As Integer = 1
		Dim endRow As Integer = rng.Rows.Count
		Dim tmpRow As Integer = 1
		Dim lefRow As Integer = endRow
		' Finds the last non-blank row inside rng: when rows tmpRow..endRow are blank endRow drops
		' to tmpRow - 1, otherwise startRow rises to tmpRow. Example with 10 rows and content last
		' at row 7: 5-10 not blank gives start 5, 7-10 gives start 7, 8-10 blank gives end 7;
		' start equals end, so 7 is returned without a scan.
		While startRow + 1 < endRow
			tmpRow = CType(Math.Floor((startRow + endRow) / 2), Integer)
			blankRng = rng.Worksheet.Range(rng.Rows(tmpRow), rng.Rows(endRow))
			If IsRealBlankRange(blankRng) Then
				endRow = tmpRow - 1
			Else
				startRow = tmpRow
			End If
		End While

		If startRow < endRow Then
			For i As Integer = endRow To startRow Step -1
				Dim tmpRng As Excel.Range = rng.Rows(i)
				If Not IsRealBlankRange(tmpRng) Then
					Return i
				End If
			Next
			lefRow = startRow - 1
		Else
			lefRow = endRow
		End If

		Return lefRow
	End Function

	''' <summary>
	''' 获取最大列索引
	''' </summary>
	''' <param name="rng"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetMaxCol(rng As Excel.Range) As Integer
		On Error Resume Next
		If rng Is Nothing Or rng.Columns.Count = 1 Then Return 1
		Dim blankRng As Excel.Range
		Dim startCol As Integer = 1
		Dim endCol As Integer = rng.Columns.Count
		Dim tmpCol As Integer = 1
		Dim leftCol As Integer = endCol
		' Column counterpart of GetMaxRow, with the same narrowing from the right and the same
		' final right-to-left scan.
		While startCol + 1 < endCol
			tmpCol = CType(Math.Floor((startCol + endCol) / 2), Integer)
			blankRng = rng.Worksheet.Range(rng.Columns(tmpCol), rng.Columns(endCol))
			If IsRealBlankRange(blankRng) Then
				endCol = tmpCol - 1
			Else
				startCol = tmpCol
			End If
		End While

		If startCol < endCol Then
			For i As Integer = endCol To startCol Step -1
				Dim tmpRng As Excel.Range = rng.Columns(i)
				If Not IsRealBlankRange(tmpRng) Then
					Return i
				End If
			Next
			leftCol = startCol - 1
		Else
			leftCol = endCol
		End If

		Return leftCol
	End Function

    ''' <summary>
    ''' 默认将range形状读取到datatable（不考虑当前是第几个区域）
    ''' </summary>
    ''' <param name="tar">区域不要跨行合并</param>
    ''' <param name="isHaveTitle">首行是否为标题行</param>
    ''' <param name="IsRowIndex"></param>
    ''' <param name="isString">全部作文字读取</param>
    ''' <param name="isVisable">是否只读取显示</param>
    ''' <returns></returns>
    ''' 
	Public Shared Function RangeToDt(tar As Range, Optional isHaveTitle As Boolean = False, Optional IsRowIndex As Boolean = False, Optional isString As Boolean = True, Optional isVisable As Boolean = False, Optional isVertical As Boolean = False) As System.Data.DataTable
		Dim data(,) As Object = Nothing

		' UnUseExcelHelper.ReadRange fills data, which is read from index 1 in both dimensions;
		' with isVertical the array is transposed so each sheet column becomes a table row, and r
		' and c swap to match.
		UnUseExcelHelper.ReadRange(tar, data)
		If isVertical Then data = RangeHelper.TransposArray(data)

		Dim r As Integer = If(isVertical, tar.Columns.Count, tar.Rows.Count) '数行数
		Dim c As Integer = If(isVertical, tar.Rows.Count, tar.Columns.Count) '数列数
		Dim dic As Dictionary(Of String, Integer) = New Dictionary(Of String, Integer)
		Dim dt As System.Data.DataTable = New System.Data.DataTable()
		Dim column As DataColumn
		'rowindex
		If (IsRowIndex) Then
			column = New DataColumn("RowIndex", GetType(System.Int32))
			dt.Columns.Add(column)
		End If

		'使用 dictionary 统计列名，不重复加入datatable，对于重复的列名，使用 列名_count 的方式处理
		'指定列类型
		For j As Integer = 1 To c
			Dim colTitle As String
			' With a title row, repeated titles get a counter suffix, so three "Name" cells give
			' Name, Name_1, Name_2, and an empty title is named "Null". Without one, columns are
			' named by sheet letter from tar.Column, so a table starting in column C gets C, D, E.
			If isHaveTitle Then
				colTitle = If(data(1, j) Is Nothing, "Null", data(1, j).ToString())
				If dic.ContainsKey(colTitle) Then
					dic(colTitle) += 1
					colTitle = colTitle & "_" & dic(colTitle).ToString
				Else
					dic.Add(colTitle, 0)
				End If
			Else
				colTitle = IntToLetter(j + tar.Column - 1)
			End If

			' GetColType starts below the title row, when there is one.
			Dim ty As Type = If(isString, GetType(System.String), GetColType(data, j, If(isHaveTitle, 2, 1)))
			column = New DataColumn(colTitle, ty)
			dt.Columns.Add(column)
		Next

		Dim beginIndex As Integer = If(isHaveTitle, 2, 1)
		'循环加值
		For i As Integer = beginIndex To r
			Dim row As System.Data.DataRow = dt.NewRow()
			Dim cols As Integer = 0
			If (IsRowIndex) Then
				row(0) = i
				cols += 1
			End If
			For j As Integer = 1 To c
				'将值加入datatable的row中,format类型,不同类型使用不同的format
				Try
					' An empty cell is written as "" in a text column and as DBNull in a typed one. A
					' write that fails asks the user whether to continue, and No rethrows.
					row(cols + j - 1) = If(data(i, j) IsNot Nothing, If(isString, data(i, j).ToString(), data(i, j)), If(dt.Columns(cols + j - 1).DataType Is GetType(String), CObj(""), DBNull.Value))
				Catch ex As Exception
					If CommHelper.MSGTT("读取数据出错，错误：" & ex.ToString & vbCrLf & "是否继续？", MsgBoxStyle.YesNo, "方方格子") = MsgBoxResult.No Then
						Throw ex
					End If
				End Try


			Next
			dt.Rows.Add(row)
		Next
		'若卸载垂直时，得到的数组是转置的，isvisable为true时要取相应的列 
		If isVisable Then
			' Hidden rows and columns are read from the sheet, with rows and columns swapped when
			' isVertical, then removed from last to first so earlier indexes stay valid; a hidden
			' title row is skipped. Example without a title: hidden rows 3 and 5 remove 0-based
			' table rows 4 and then 2. Column indexes shift by one when the RowIndex column
			' exists.
			Dim hiddencol As List(Of Integer) = New List(Of Integer)
			Dim hiddenrow As List(Of Integer) = New List(Of Integer)
			Dim rng As Range
			For i As Integer = 1 To r
				rng = If(isVertical, tar.Cells(1, i), tar.Cells(i, 1))
				If (Not isVertical And rng.EntireRow.Hidden) OrElse (isVertical And rng.EntireColumn.Hidden) Then
					hiddenrow.Add(i)
				End If
			Next
			For i As Integer = 1 To c
				rng = If(isVertical, tar.Cells(i, 1), tar.Cells(1, i))
				If (Not isVertical And rng.EntireColumn.Hidden) OrElse (isVertical And rng.EntireRow.Hidden) Then
					hiddencol.Add(i)
				End If
			Next
			If hiddenrow.Count > 0 Then
				For i As Integer = hiddenrow.Count - 1 To 0 Step -1
					If isHaveTitle AndAlso hiddenrow(i) = 1 Then Continue For
					dt.Rows(hiddenrow(i) - If(isHaveTitle, 2, 1)).Delete()
				Next
			End If
			If hiddencol.Count > 0 Then
				For i As Integer = hiddencol.Count - 1 To 0 Step -1
					dt.Columns.RemoveAt(hiddencol(i) - 1 + If(IsRowIndex, 1, 0))
				Next
			End If
			dt.AcceptChanges()
		End If
		Return dt
	End Function
    ''' <summary>
    '''获取某列起始地址，支持 需要时允许增加限制行数
    ''' </summary>
    ''' <param name="data"></param>
    ''' <param name="col"></param>
    ''' <param name="rowb"></param>
    ''' <returns></returns>
    ''' 
	Private Shared Function GetColType(data(,) As Object, col As Integer, Optional ByVal rowb As Integer = 1) As Type
		' Skips empty cells down the column from rowb and returns the type of the first value
		' found; if the walk reaches the last row String is used, so a column whose only value
		' sits in the final row is typed String as well. Example: a column empty until a Double in
		' row 3 of five gives Double.
		While rowb < UBound(data, 1) AndAlso data(rowb, col) Is Nothing
			rowb += 1
		End While

		Return If(rowb >= UBound(data, 1), GetType(System.String), data(rowb, col).GetType())

	End Function


	''' <summary>
	'''转置二维数组
	''' </summary>
	''' <param name="data"></param>
	''' <returns></returns>
	''' 
	Public Shared Function TransposArray(data(,) As Object) As Object(,)
		' Assumes a lower bound of 1: index 0 of the source is not copied and index 0 of the
		' result stays Nothing. A 3x2 array becomes 2x3 with datat(j, i) = data(i, j).
		Dim x As Integer = UBound(data, 1)
		Dim y As Integer = UBound(data, 2)
		Dim datat(y, x) As Object
		For i As Integer = 1 To x
			For j As Integer = 1 To y
				datat(j, i) = data(i, j)
			Next
		Next
		Return datat
	End Function

    ''' <summary>
    ''' 将datatable写入range
    ''' </summary>
    ''' <param name="range">区域定位一个区域即可</param>
    ''' <param name="dt">区域内单元格级别为值</param>
	Public Shared Sub WriteTable(range As Excel.Range, dt As System.Data.DataTable, Optional type As Integer = 1)
		If range Is Nothing Or dt Is Nothing Then Return
		If dt.Rows.Count = 0 Then Return

		Dim row As Integer = dt.Rows.Count
		Dim col As Integer = dt.Columns.Count
		' With type 1, the default, the block takes the range's size: table values beyond it are
		' dropped and cells past the table's rows or columns stay Nothing, so range A1:C2 with a
		' 5x2 table writes two rows and leaves column C empty in data. Any other type sizes the
		' block by the table. data is 1-based and written through SingleAreaDatar.WriteOuterData.
		If type = 1 Then
			row = range.Rows.Count
			col = range.Columns.Count
		End If
		Dim data(row, col) As Object
		For i As Integer = 1 To row
			If i > dt.Rows.Count Then Continue For
			For j As Integer = 1 To col
				If j > dt.Columns.Count Then Continue For
				data(i, j) = dt.Rows(i - 1)(j - 1)
			Next
		Next

		SingleAreaDatar.WriteOuterData(range, data, 1, False)
	End Sub

	''' <summary>
	''' 获取range的无压缩bmp图
	''' </summary>
	''' <param name="tar"></param>
	''' <returns></returns>
	''' 
	Public Shared Function GetRangeBitMap(tar As Excel.Range) As System.Drawing.Bitmap
		On Error Resume Next
		If tar Is Nothing Then Return Nothing
		Dim newBMP As System.Drawing.Bitmap = Nothing
		' The clipboard is cleared, then tar is copied as a screen picture. An enhanced metafile
		' is preferred and drawn into a new Bitmap, after which the metafile is disposed; without
		' one the clipboard's Bitmap format is used. Errors are skipped and can leave the result
		' Nothing.
		Clipboard.Clear()
		tar.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlPicture)
		Dim dat As IDataObject = Clipboard.GetDataObject
        If dat.GetDataPresent(DataFormats.EnhancedMetafile) Then
            Dim mf As Metafile = MetafileHelper.GetEnhMetafileOnClipboard(IntPtr.Zero)
            newBMP = New Bitmap(mf)
            If mf IsNot Nothing Then mf.Dispose()
        End If
        If newBMP IsNot Nothing Then Return newBMP
        If dat.GetDataPresent(DataFormats.Bitmap) Then
            newBMP = CType(dat.GetData(DataFormats.Bitmap), Bitmap)
        End If
		Return newBMP
	End Function

    ''' <summary>
    ''' Copies tar as a screen bitmap and returns the clipboard's Bitmap, or Nothing when that
    ''' format is absent or a step fails; the clipboard is not cleared first.
    ''' </summary>
    Public Shared Function GetRangeBitMapNew(tar As Excel.Range) As System.Drawing.Bitmap
		On Error Resume Next
		Dim newBMP As System.Drawing.Bitmap = Nothing
		tar.CopyPicture(XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlBitmap)
		Dim dat As IDataObject = Clipboard.GetDataObject()
		newBMP = CType(dat.GetData(DataFormats.Bitmap), Bitmap)
		If dat.GetDataPresent(DataFormats.Bitmap) Then
			newBMP = CType(dat.GetData(DataFormats.Bitmap), Bitmap)
		End If
		Return newBMP
	End Function
	''' <summary>
	''' 删除range正好包含的图片,交叉的图片不删除，这个函数的效率较高.
	''' </summary>
	''' <param name="tar"></param>
	''' <param name="deleteComment"></param>
	''' 
	Public Shared Sub DeletePicInRange(tar As Excel.Range, Optional deleteComment As Boolean = False)
		Dim sh As Excel.Worksheet = tar.Worksheet
		Dim l2 As Double = tar.Left
		Dim t2 As Double = tar.Top
		Dim l3 As Double = l2 + tar.Width
		Dim t3 As Double = t2 + tar.Height
		' Shapes are visited from the last index down because deleting one shifts the indexes
		' after it. Comments are skipped unless deleteComment is True.
		For i As Integer = sh.Shapes.Count To 1 Step -1
			Dim td As Excel.Shape = sh.Shapes.Item(i)
			Select Case td.Type
				Case MsoShapeType.msoComment
					If Not deleteComment Then Continue For
				Case Else
			End Select
			Dim l1 As Double = td.Left
			Dim t1 As Double = td.Top
			Dim l4 As Double = l1 + td.Width
			Dim t4 As Double = t1 + td.Height
			' Only the shape's top-left corner is tested against tar's bounds in points, edges
			' inclusive, so a shape starting inside tar is deleted even if it reaches beyond it.
			If l1 >= l2 AndAlso l1 <= l3 AndAlso t1 >= t2 AndAlso t1 <= t3 Then
				td.Delete()
			End If
		Next
	End Sub
	''' <summary>
	''' 删除不在range内的图片
	''' </summary>
	''' <param name="tar"></param>
	''' 
	Public Shared Sub DeletePicNotInRange(tar As Excel.Range)
		Dim app As Excel.Application = tar.Application
		For Each s As Excel.Shape In tar.Worksheet.Shapes
			' A shape is deleted when its TopLeftCell lies outside tar, so one whose body overlaps
			' tar but whose top-left cell is outside it is deleted as well.
			If app.Intersect(tar, s.TopLeftCell) Is Nothing Then
				s.Delete()
			End If
		Next
	End Sub
    ''' <summary>
    ''' 删除不在range内的图片重载
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <param name="br">起始行</param>
    ''' <param name="bc">起始列</param>
    ''' <param name="er">结束行</param>
    ''' <param name="ec">结束列</param>
    Public Shared Sub DeletePicNotInRange(ws As Excel.Worksheet, br As Integer, bc As Integer, er As Integer, ec As Integer)
        For Each s As Excel.Shape In ws.Shapes
            ' Bounds are 1-based sheet rows and columns, inclusive; a shape is kept only when its
            ' top-left cell lies inside rows br..er and columns bc..ec.
            If s.TopLeftCell.Row >= br And s.TopLeftCell.Row <= er And s.TopLeftCell.Column >= bc And s.TopLeftCell.Column <= ec Then

            Else
                s.Delete()
            End If
        Next
    End Sub

    ''' <summary>
    ''' 在隐藏窗体时的单元格选择
    ''' </summary>
    ''' <param name="curForm"></param>
    ''' <param name="Prompt"></param>
    ''' <param name="Title"></param>
    ''' <param name="DefaultTxt"></param>
    ''' <param name="Type">0 公式 1 数值 2文本 4 逻辑值 8 引用 16 错误值 64 常量数组 </param>
    ''' <returns>返回所选地址</returns>
    ''' <remarks></remarks>
    Public Shared Function InputBoxRange(curForm As System.Windows.Forms.Form, Optional Prompt As String = "", Optional Title As String = "",
                                    Optional DefaultTxt As String = "",
                                    Optional Type As Integer = 8) As Excel.Range
        On Error Resume Next
        Dim visi As Boolean
        ' The form is hidden while Application.InputBox with the given Type asks for input, and
        ' its earlier visibility is restored afterwards. On Cancel InputBox returns False, which
        ' cannot become a Range; with errors resumed re stays Nothing, so Nothing means the prompt
        ' was cancelled.
        If curForm IsNot Nothing Then
            visi = curForm.Visible
            curForm.Visible = False
        End If
        Dim re As Excel.Range = GLB.xlApp.InputBox(Prompt, Title, DefaultTxt,
                                    ,,
                                    , , Type)
        If curForm IsNot Nothing Then
            curForm.Visible = visi
        End If
        Return re

    End Function

    ''' <summary>
    ''' 在隐藏窗体时的单元格选择
    ''' </summary>
    ''' <param name="curForm"></param>
    ''' <param name="Prompt"></param>
    ''' <param name="Title"></param>
    ''' <param name="DefaultTxt"></param>
    ''' <remarks></remarks>
    Public Shared Function InputBoxRange(curForm As System.Windows.Forms.Form, KeepMinimizeForm As Boolean, Optional Prompt As String = "", Optional Title As String = "",
                                    Optional DefaultTxt As String = "") As Excel.Range
        On Error Resume Next
        ' Minimizes and hides the form before the prompt; the Type passed to InputBox is always 8
        ' here.
        If curForm IsNot Nothing Then
            curForm.WindowState = System.Windows.Forms.FormWindowState.Minimized
            curForm.Visible = False
        End If
        Dim re As Excel.Range = GLB.xlApp.InputBox(Prompt, Title, DefaultTxt,
                                    ,,
                                    , , 8)
        ' The form is shown again and its window state restored only when KeepMinimizeForm is
        ' False.
        If curForm IsNot Nothing Then
            If Not KeepMinimizeForm Then
                curForm.Visible = True
                curForm.WindowState = System.Windows.Forms.FormWindowState.Normal
            End If
        End If
        Return re

    End Function

    ''' <summary>
    ''' 质询范围是否超出行列 true表示超出
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="rows"></param>
    ''' <param name="cols"></param>
    ''' <param name="isTip"></param>
    ''' <returns></returns>
    Public Shared Function RangeIsOut(tar As Excel.Range, rows As Integer, cols As Integer, Optional isTip As Boolean = True) As Boolean
        Dim ws As Excel.Worksheet = tar.Worksheet
        Dim maxRows As Integer = ws.Rows.Count
        Dim maxColumns As Integer = ws.Columns.Count
        ' Tests whether a rows x cols block from tar's top-left cell would pass the sheet's last
        ' row or column, warning first when isTip. Example: on a sheet of 1,048,576 rows, tar at
        ' row 1,048,570 with rows 10 ends at 1,048,579 and returns True; the row test runs first,
        ' so at most one warning appears.
        If tar.Row + rows - 1 > maxRows Then
            If isTip Then
                VelnoMex.Utils.CommHelper.MSGTT("结果超过工作表最大行" & maxRows.ToString, MsgBoxStyle.OkOnly, "方方格子")
            End If
            Return True
        End If
        If tar.Column + cols - 1 > maxColumns Then
            If isTip Then
                VelnoMex.Utils.CommHelper.MSGTT("结果超过工作表最大列" & maxColumns.ToString, MsgBoxStyle.OkOnly, "方方格子")
            End If
            Return True
        End If

        Return False
    End Function
    ''' <summary>
    ''' 转值
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="newws"></param>
    ''' <param name="pivotws"></param>
    Public Shared Sub ToValue(tar As Excel.Range, ByRef newws As Excel.Worksheet, ByRef pivotws As Excel.Worksheet)
        ' Only formula cells are turned into values. SpecialCells on a single cell searches the
        ' whole sheet, so the result is kept inside tar.
        Dim app As Excel.Application = tar.Application
        '只处理公式单元格
        tar = RangeHelper.SpecialCells(tar, XlCellType.xlCellTypeFormulas)

        If tar Is Nothing Then Exit Sub
        Dim rltmpPivot As New Dictionary(Of String, String)
        Dim hasPiv As Boolean = HasPivot(tar, rltmpPivot)
        ' Pivot tables that overlap tar are moved to pivotws first, because Excel does not allow
        ' pasting over part of a pivot table. At the end they are moved back to the addresses
        ' recorded before the move.
        If hasPiv Then
            If pivotws Is Nothing Then
                Dim wb As Excel.Workbook = CType(tar.Worksheet.Parent, Excel.Workbook)
                pivotws = CType(wb.Worksheets.Add(After:=wb.Worksheets(wb.Worksheets.Count)), Excel.Worksheet)
            End If
            Dim tmprng As Excel.Range = pivotws.Range("A1")
            ' Each pivot's own top-left address replaces the overlap address HasPivot stored, then
            ' the pivot is placed on pivotws; pivots sit side by side with one blank column
            ' between, so a 3-column pivot at A1 puts the next at E1. pivotws is ByRef, added at
            ' the workbook's end when Nothing, and not deleted here.
            For Each sn As String In New List(Of String)(rltmpPivot.Keys)
                Dim pt As Excel.PivotTable = CType(tar.Worksheet.PivotTables(sn), Excel.PivotTable)
                Dim cot As Integer = pt.TableRange2.Columns.Count
                rltmpPivot(sn) = pt.TableRange2.Cells(1, 1).Address
                pt.Location = pivotws.Name & "!" & tmprng.Address()
                tmprng = tmprng.Offset(0, cot + 1)
            Next
        End If
        ' With hidden cells the values go through newws: each area is pasted as values at the same
        ' address there, after its first cell gets text format "@", and then copied back area by
        ' area to tar's sheet. newws is added before tar's sheet when Nothing and is deleted at
        ' the end even when the caller passed it in. Without hidden cells each area is pasted as
        ' values onto itself.
        Dim hashide As Boolean = HasHiddenCells(tar)
        If hashide Then
            If newws Is Nothing Then
                Dim wb As Excel.Workbook = CType(tar.Worksheet.Parent, Excel.Workbook)
                '插入新工作表
                newws = CType(wb.Worksheets.Add(Before:=tar.Worksheet), Excel.Worksheet)
            End If
            newws.Cells.Clear()
            Dim tarnew As Excel.Range = Nothing
            For Each r As Excel.Range In tar.Areas
                tarnew = newws.Range(r.Address).Cells(1, 1)
                tarnew.NumberFormat = "@"
                r.Copy()
                tarnew.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            Next
            tarnew = newws.Range(tar.Address())
            For Each r As Excel.Range In tarnew.Areas
                ' tar is reused as the paste target, so after this loop it is a single cell; its
                ' sheet is still the original one, which the pivot restore below relies on.
                tar = tar.Worksheet.Range(r.Address).Cells(1, 1)
                r.Copy()
                tar.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            Next
            newws.Delete()
        Else
            For Each r As Excel.Range In tar.Areas
                r.Copy()
                r.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            Next
        End If
        ' Clears the copy marquee left by the Copy calls.
        app.CutCopyMode = False

        If hasPiv Then
            For Each sn As String In rltmpPivot.Keys
                Dim pt As Excel.PivotTable = CType(pivotws.PivotTables(sn), Excel.PivotTable)
                ' The pivot returns to the top-left cell of its original location, an absolute
                ' address on tar's sheet.
                pt.Location = tar.Worksheet.Name & "!" & rltmpPivot(sn)
            Next
        End If

    End Sub
    ''' <summary>
    ''' 读取区域值，应用于frmSubGroupSum.vb 20241130
    ''' </summary>
    ''' <param name="all">起始区域</param>
    ''' <param name="lstws">工作表列表</param>
    ''' <returns></returns>
    Public Shared Function ReadRange(all As Excel.Range, lstws As List(Of Excel.Worksheet)) As Object(,)
        On Error Resume Next
        ' 1. 参数校验 - 返回null可能造成调用方空引用异常
        If all Is Nothing Then Return Nothing
        ' Only the first area is read, and the same address is then read from each sheet in lstws
        ' in turn.
        If all.Areas.Count > 1 Then all = all.Areas.Item(1)

        Dim rows As Integer = all.Rows.Count
        Dim cols As Integer = all.Columns.Count
        Dim result As Object(,) = Nothing
        Dim prev As Object(,) = Nothing

        For i As Integer = 0 To lstws.Count - 1
            all = lstws(i).Range(all.Address)
            Dim singleArea As New SingleAreaDatar()
            singleArea.Read(all, False)


            If result IsNot Nothing Then
                prev = CType(result.Clone(), Object(,))
            End If
            ' result is reallocated for every sheet with upper bounds ((i+1)*rows, cols) and the
            ' earlier block is copied back flat, which keeps positions because the column count
            ' does not change. Sheet i's row j lands at row i*rows + j, columns 1..cols; row 0 and
            ' column 0 stay empty. Example: two sheets read at A1:C4 give bounds (8, 3), and the
            ' second sheet's first row is row 5. An empty lstws returns Nothing.
            result = New Object((i + 1) * rows, cols) {}
            If prev IsNot Nothing Then
                Array.Copy(prev, 0, result, 0, prev.Length)
            End If
            ' 2. 优化行列偏移计算
            Dim expectedColsWithValues As Integer = If(singleArea.data.Length = rows * cols, cols, cols + 1)

            For j As Integer = 1 To rows
                ' 使用更清晰的偏移计算
                Dim fromOffset As Integer = (j - 1) * expectedColsWithValues + 1
                Dim toOffset As Integer = (i * rows + j) * (cols + 1) + 1

                ' Array.Copy treats both 2-D arrays as flat row-major runs, so each call moves
                ' cols values of one row; the source stride is cols or cols + 1 depending on
                ' whether singleArea.data holds exactly rows*cols items.
                Array.Copy(singleArea.data, fromOffset, result, toOffset, cols)
            Next
        Next
        rows = lstws.Count * rows

        Return result
    End Function


End Class
