' Static helpers for Excel interop ranges. They turn column letters into numbers and back, rewrite
' address text, and test range shape, merges, hidden cells and pivot overlap. They also trim
' ranges down to the cells that hold data and move range contents into and out of DataTables and
' arrays. Hidden-cell writes go from SetRangeNumFormat or SetRangeValue through HasHiddenCells to
' SplitHideNoHideRng. Data-extent searches go from GetUsedRange, GetDataRange and the Min/Max
' functions to IsColBlank, which decides whether a block counts as empty. The selection and input
' helpers share the application object GLB.xlApp, and many methods run under On Error Resume Next,
' so a failing Excel call gives a default return instead of an exception.
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft
Imports Microsoft.Office
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex.Utils
''' <summary>
''' Every member is Shared and no fields are kept, so calls do not depend on each other's order; any
''' state lives in the workbook and the application.
''' </summary>
Public Class RangeHelper
    ''' <summary>
    ''' Only a leading "=" counts: "=SUM(A1:A3)" gives True, while " =1" with a leading space, an
    ''' empty string and Nothing all give False.
    ''' </summary>
    Shared Function IsFormula(str As String) As Boolean
        If str Is Nothing Then Return False
        If str.Length > 0 AndAlso str.Substring(0, 1) = "=" Then Return True
        Return False
    End Function

    '-------------------设置区域的数字格式
    Shared Sub SetRangeNumFormat(all As Range, numfmt As String)
        ' A single cell, an unfiltered sheet, or a filtered range with no hidden cells gets the
        ' format in one assignment. Only a multi-cell range on a filtered sheet that hides some of
        ' its cells is cut into the pieces returned by SplitHideNoHideRng, and each piece is set
        ' on its own.
        If all Is Nothing Then Exit Sub

        Dim r As Range
        Dim lstRanges As List(Of Range)
        If all.Count > 1 Then
            If all.Worksheet.FilterMode Then
                If HasHiddenCells(all) Then
                    ' Areas are handed over one at a time, so each SplitHideNoHideRng call
                    ' receives a single rectangle.
                    For Each r In all.Areas
                        lstRanges = SplitHideNoHideRng(r)
                        For Each rr In lstRanges
                            rr.NumberFormatLocal = numfmt
                        Next
                    Next
                Else
                    all.NumberFormatLocal = numfmt
                End If
            Else
                all.NumberFormatLocal = numfmt
            End If
        Else
            all.NumberFormatLocal = numfmt
        End If
    End Sub

    Shared Sub SetRangeValue(all As Range, value As Object)
        ' Branches exactly like SetRangeNumFormat. In the split case the same value object is
        ' assigned to every piece separately, not once to the whole range.
        If all Is Nothing Then Exit Sub

        Dim r As Range
        Dim lstRanges As List(Of Range)
        If all.Count > 1 Then
            If all.Worksheet.FilterMode Then
                If HasHiddenCells(all) Then
                    For Each r In all.Areas
                        lstRanges = SplitHideNoHideRng(r)
                        For Each rr In lstRanges
                            rr.Value = value
                        Next
                    Next
                Else
                    all.Value = value
                End If
            Else
                all.Value = value
            End If
        Else
            all.Value = value
        End If
    End Sub

    '-------------------判断给定地址是否整行/列
    Shared Function IsEntireCol(iAddr As String) As Boolean
        ' Gives True when PickText with PatternNumbers returns empty text for the address, so an
        ' address with no row part counts as whole columns.
        Dim iPattern As String = RegexHelper.PatternNumbers
        Dim nums As String = RegexHelper.PickText(iAddr, iPattern)
        If String.IsNullOrEmpty(nums) = True Then Return True
        Return False
    End Function
    Shared Function IsEntireRow(iAddr As String) As Boolean
        ' Mirror of IsEntireCol: gives True when PickText with PatternLetters returns empty text,
        ' so an address with no column letters counts as whole rows.
        Dim iPattern As String = RegexHelper.PatternLetters
        Dim letters As String = RegexHelper.PickText(iAddr, iPattern)
        If String.IsNullOrEmpty(letters) = True Then Return True
        Return False
    End Function
    Shared Function IsEntireRowOrCol(all As Range) As Boolean
        ' Compares against the sheet's own Rows.Count and Columns.Count, so it follows the grid
        ' size of the workbook. Nothing gives False. For a multi-area range, Rows.Count and
        ' Columns.Count describe the first area only.
        On Error Resume Next
        If all Is Nothing Then Return False
        Dim sheet As Worksheet = all.Worksheet
        Dim rowCount As Long = all.Rows.Count
        Dim colCount As Long = all.Columns.Count
        Dim maxRowCount As Long = sheet.Rows.Count
        Dim maxColCount As Long = sheet.Columns.Count

        If rowCount >= maxRowCount Or colCount >= maxColCount Then
            Return True
        End If
        Return False
    End Function
    Shared Function IsTooManyCells(r As Range, Optional maxCount As Long = 65530) As Boolean
        ' CountLarge is used so that counts beyond the Integer range do not overflow. A Nothing
        ' range is reported as too many, so callers reject it the same way as an oversized one.
        On Error Resume Next
        If r Is Nothing Then Return True
        If r.Cells.CountLarge > maxCount Then Return True
        Return False
    End Function
    '*************************************************************************
    Shared Function IsFirstMergeCell(r As Range) As Boolean
        ' An unmerged cell's MergeArea is the cell itself, so an ordinary single cell also gives
        ' True here. IsMergeCellsFirst adds the check that the cell really is merged.
        On Error Resume Next
        If Not IsNothing(r.MergeArea) Then
            If r.MergeArea.Cells(1, 1).Address = r.Address Then
                Return True
            End If
        End If
        Return False
    End Function

    Shared Function IsMergeCellsFirst(r As Range) As Boolean
        On Error Resume Next
        ' True only for the top-left cell of a real merge: MergeCells must be True and the cell's
        ' address must match its merge area's first cell.
        If r.MergeCells Then
            If Not IsNothing(r.MergeArea) Then
                If r.MergeArea.Cells(1, 1).Address = r.Address Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function

    Shared Function IsMergeCellsMid(cell1 As Range) As Boolean
        On Error Resume Next
        ' True for every merged cell except the top-left one, for example B1 in a merged A1:C1.
        ' Unmerged cells and errors give False.
        With cell1
            If .MergeCells Then
                If .MergeArea.Cells(1, 1).Address = .Address Then
                    Return False
                End If
                Return True
            End If
        End With
        Return False
    End Function

    '-------------------是否含有合并单元格
    Shared Function HasMergeCells(area As Range) As Boolean
        ' True when MergeCells reports True, or when IsNothing finds the property value missing.
        ' Errors are skipped by Resume Next.
        On Error Resume Next
        If area.MergeCells Or IsNothing(area.MergeCells) Then
            Return True
        Else
            Return False
        End If
    End Function

    '-------------------判断是否有隐藏单元格
    Shared Function HasHiddenCells(all As Range) As Boolean
        ' Counts the cells and compares that count with the visible cells found by
        ' SpecialCells(xlCellTypeVisible). Any difference means something is hidden.
        On Error Resume Next
        Dim app As Excel.Application
        app = all.Application

        Dim i, j As Integer
        Dim rh As Range
        i = all.Cells.Count
        ' SpecialCells called on a single cell searches the sheet's used range rather than the
        ' cell, so the result is intersected with the cell. An empty intersection means the cell
        ' itself is hidden.
        If i = 1 Then
            rh = all.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
            rh = app.Intersect(all, rh)
            Return rh Is Nothing
        Else
            ' If no cell in the range is visible, SpecialCells raises an error. Resume Next then
            ' leaves j at 0 and control falls to the address comparison below.
            j = all.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Cells.Count
        End If
        ' Example: a 10-cell range with 7 visible cells gives i=10 and j=7, so the result is True.
        ' Equal counts give False.
        If i > 0 And j > 0 Then
            If i = j Then Return False
            Return True
        Else
            ' Fallback when a count is 0: the range's relative address text is compared with the
            ' visible cells' address text, and any difference is reported as hidden.
            Dim rStr As String = all.Address(False, False)
            Dim kStr As String = all.SpecialCells(Excel.XlCellType.xlCellTypeVisible).Address(False, False)
            If rStr = kStr Then
                Return False
            Else
                Return True
            End If
        End If
        Return False
    End Function

    Shared Function HasPivot(tar As Range, ByRef pAddrs As Dictionary(Of String, String)) As Boolean
        ' Checks each pivot table on the sheet. For every pivot whose TableRange2, which includes
        ' its page fields, overlaps tar, it records the pivot name and the absolute address of the
        ' overlap's first cell. The result is True if at least one pivot overlaps.
        Dim res As Boolean = False
        Dim app As Excel.Application
        If tar.Worksheet.PivotTables().Count = 0 Then
            Return False
        End If
        '有透视表
        app = tar.Application
        For Each pp As PivotTable In tar.Worksheet.PivotTables()
            Dim r As Range = pp.TableRange2
            Dim ii As Range = app.Intersect(tar, r)
            If ii Is Nothing Then
                Continue For
            Else
                res = True
                ' Dictionary.Add throws on a key that is already present, and nothing here catches
                ' it, so the caller's dictionary must not already hold these pivot names. The
                ' stored address is the corner of the overlap, not the pivot's own corner.
                pAddrs.Add(pp.Name, ii.Cells(1, 1).Address)
            End If
        Next
        Return res
    End Function

    Shared Function HasPivot(tar As Range) As Boolean
        ' Same overlap test as the overload above, but it records nothing and stops at the first
        ' overlapping pivot.
        Dim res As Boolean = False
        Dim app As Excel.Application = tar.Application
        If tar.Worksheet.PivotTables().Count = 0 Then
            Return False
        End If
        '有透视表
        For Each pp As PivotTable In tar.Worksheet.PivotTables()
            Dim r As Range = pp.TableRange2
            Dim ii As Range = app.Intersect(tar, r)
            If ii Is Nothing Then
                Continue For
            Else
                res = True
                Exit For
            End If
        Next
        Return res
    End Function

    Shared Function IsContainRange(bigRange As Range, smallRange As Range) As Boolean
        ' Builds inclusive top, left, bottom and right edges for both ranges. Example: A1:C5 gives
        ' (1,1,5,3) and B2:B3 gives (2,2,3,2), so the test is True. For multi-area ranges, Row,
        ' Column and the counts come from the first area.
        Dim bt As Integer = bigRange.Row
        Dim bl As Integer = bigRange.Column
        Dim bb As Integer = bigRange.Row + bigRange.Rows.Count - 1
        Dim br As Integer = bigRange.Column + bigRange.Columns.Count - 1

        Dim st As Integer = smallRange.Row
        Dim sl As Integer = smallRange.Column
        Dim sb As Integer = smallRange.Row + smallRange.Rows.Count - 1
        Dim sr As Integer = smallRange.Column + smallRange.Columns.Count - 1
        If bt <= st And bl <= sl And bb >= sb And br >= sr Then
            Return True
        Else
            Return False
        End If
    End Function

    Shared Function IsRangeSameSize(range1 As Range, range2 As Range) As Boolean
        ' Compares shape only, not position: A1:B3 and D10:E12 are both 3×2, so the result is
        ' True.
        Dim rr1 As Integer = range1.Rows.Count
        Dim rc1 As Integer = range1.Columns.Count
        Dim rr2 As Integer = range2.Rows.Count
        Dim rc2 As Integer = range2.Columns.Count
        If rr1 = rr2 And rc1 = rc2 Then
            Return True
        Else
            Return False
        End If
    End Function
    Shared Function HasSameRowCol(tars As Range, tarc As Range) As Boolean
        ' With a single-area tars, the sizes must match and tarc must also be one area. With a
        ' multi-area tars, the bounding rectangles must match first, and then the flag grids are
        ' compared cell by cell.
        If tars.Areas.Count = 1 Then
            If tarc.Areas.Count > 1 Then Return False
            If tars.Rows.Count = tarc.Rows.Count And tars.Columns.Count = tarc.Columns.Count Then
                Return True
            Else
                Return False
            End If
        Else
            ' RangeMergeHelper.GetAroundRectRange supplies the rectangle around every area. Only
            ' its row and column counts matter here.
            Dim rr As Range = RangeMergeHelper.GetAroundRectRange(tars)
            Dim rrc As Range = RangeMergeHelper.GetAroundRectRange(tarc)
            If rr.Rows.Count = rrc.Rows.Count And rr.Columns.Count = rrc.Columns.Count Then
                ' The two flag arrays are read from index 1 over the shared rectangle size. The
                ' first differing entry means the two layouts differ.
                Dim f1(,) As Integer = RangeMergeHelper.FillRectRangeFlag(tars)
                Dim f2(,) As Integer = RangeMergeHelper.FillRectRangeFlag(tarc)
                For i = 1 To rr.Rows.Count
                    For k = 1 To rr.Columns.Count
                        If f1(i, k) <> f2(i, k) Then Return False
                    Next
                Next
                Return True
            Else
                Return False
            End If
        End If
    End Function
    '*************************************************************************
    Shared Function LetterToInt(txt As String) As Integer
        ' Reads the letters that PatternLetters picks and evaluates them as base 26. Example: "AB"
        ' gives (65-64)*26 + (66-64)*1 = 28. Empty picked text gives 0.
        On Error Resume Next

        Dim s1() As String = {"A"}
        Dim num As Integer = 0
        Dim pattern As String = RegexHelper.PatternLetters
        Dim letters As String = RegexHelper.PickText(txt, pattern)
        Dim chars() As Char = letters.ToCharArray
        For i = 0 To chars.Length - 1
            ' Asc(ch) - 64 maps "A" to 1 through "Z" to 26, and the power of 26 weights each
            ' letter by its distance from the right end.
            num = num + (Asc(chars(i)) - 64) * (26 ^ (chars.Length - 1 - i))
        Next
        Return num
    End Function

    Shared Function IntToLetter(column As Integer) As String
        Dim resultString As String = ""
        ' Values below 1 give an empty string. Example: 28 becomes 27, 27 Mod 26 = 1 gives "B",
        ' then (27-1)/26 = 1 becomes 0, which gives "A"; the result is "AB". Example: 26 gives
        ' just "Z".
        If column < 1 Then Return ""
        Dim resultList As New List(Of String)
        While (column > 0)
            ' The letter system has no zero digit, so one is taken off before each Mod. Without
            ' it, 26 would come out as "BA" instead of "Z".
            column -= 1
            resultList.Insert(0, Chr(column Mod 26 + Asc("A")).ToString())
            ' Subtracting the remainder before dividing keeps the division exact, so the Integer
            ' assignment loses nothing.
            column = (column - column Mod 26) / 26
        End While

        resultString = String.Join(String.Empty, resultList.ToArray())
        Return resultString
    End Function
    '*************************************************************************
    Shared Function CellAddressToAbsolute(cellAddr As String) As String
        ' Drops every "$", then puts the non-digit part in front of the digit part, each with a
        ' "$": "B3" and "$B3" both give "$B$3". Nothing, an empty string and sheet-qualified text
        ' containing "!" give "".
        On Error Resume Next

        Dim result As String = ""
        If cellAddr Is Nothing Then Return ""
        If cellAddr = "" Then Return ""
        If cellAddr.IndexOf("!") >= 0 Then Return ""
        ' Stripping "$" first keeps an address that is already partly absolute from getting
        ' doubled signs.
        Dim xAddr As String = cellAddr.Replace("$", "")
        Dim cNum As String = System.Text.RegularExpressions.Regex.Replace(xAddr, "\D", "")
        Dim cCol As String = System.Text.RegularExpressions.Regex.Replace(xAddr, "\d", "")
        result = "$" & cCol & "$" & cNum
        Return result
    End Function

    Shared Function RangeAddressToAbsolute(rangeAddr As String) As String
        ' One part is made absolute as a cell; two parts around ":" are made absolute separately
        ' and joined, so "A1:C4" gives "$A$1:$C$4". Text with more than one ":" gives "".
        If String.IsNullOrEmpty(rangeAddr) Then Return ""
        Dim temp() As String
        temp = rangeAddr.Split(New Char() {CType(":", Char)})
        If temp.Length = 1 Then
            Return CellAddressToAbsolute(temp(0))
        ElseIf temp.Length = 2 Then
            Dim r1 As String = temp(0)
            Dim r2 As String = temp(1)
            Return CellAddressToAbsolute(r1) + ":" + CellAddressToAbsolute(r2)
        Else
            Return ""
        End If
    End Function

    Shared Function ExtractRow(cellAddress As String) As Integer
        ' Sheet-qualified text gives 0, as does picked text that Integer.TryParse cannot read, so
        ' callers cannot tell 0 apart from a failure.
        If String.IsNullOrEmpty(cellAddress) Then Return 0
        If cellAddress.IndexOf("!") >= 0 Then Return 0
        Dim iRow As Integer = 0
        Dim pattern As String = RegexHelper.PatternNumbers
        Dim iResult As String = RegexHelper.PickText(cellAddress, pattern)
        If Not Integer.TryParse(iResult, iRow) Then Return 0
        Return iRow
    End Function

    Shared Function ExtractCol(cellAddress As String) As String
        ' Returns the PatternLetters pick of the address, or "" for empty or sheet-qualified text.
        If String.IsNullOrEmpty(cellAddress) Then Return ""
        If cellAddress.IndexOf("!") >= 0 Then Return ""
        Dim pattern As String = RegexHelper.PatternLetters
        Return RegexHelper.PickText(cellAddress, pattern)
    End Function

    Shared Function GenerateCellAddress(column As Integer, row As Integer, Optional absoluteStyle As Boolean = False) As String
        On Error Resume Next

        Dim result As String = ""
        ' Example: (3, 5) gives "C5", or "$C$5" with absoluteStyle. A column or row below 1 gives
        ' "".
        If column < 1 Or row < 1 Then Return ""
        Dim cellAddr As String = RangeHelper.IntToLetter(column)
        If cellAddr = "" Then Return ""
        If absoluteStyle = True Then
            result = "$" & cellAddr & "$" & row.ToString
        Else
            result = cellAddr & row.ToString
        End If
        Return result
    End Function

    Shared Function GenerateCellAddress(baseRngAddress As String, rowIndex As Integer, colIndex As Integer, Optional absoluteStyle As Boolean = False) As String
        ' rowIndex and colIndex are 1-based offsets from the top-left cell of the base address.
        ' With base "B3:D9", ExtractRow gives 3 and ExtractCol gives "B" (column 2), so (2, 3)
        ' yields column 2+3-1=4 and row 3+2-1=4, which is "D4".
        If String.IsNullOrEmpty(baseRngAddress) Then Return ""
        Dim iStr() As String = baseRngAddress.Split(New Char() {CType(":", Char)})
        If iStr.Length <= 0 Then Return ""
        Dim iAddr As String = iStr(0)

        Dim bRow As Integer = ExtractRow(iAddr)
        Dim bCol As Integer = LetterToInt(ExtractCol(iAddr))
        Return GenerateCellAddress(bCol + colIndex - 1, bRow + rowIndex - 1, absoluteStyle)
    End Function

    Shared Function GenerateOffsetCellAddress(cellAddr As String, offsetRowCount As Integer, offsetColCount As Integer) As String
        ' The offsets count from 1, so (1, 1) returns the same cell. From "C5", a row offset of 3
        ' and a column offset of 2 give column 4 and row 7, which is "D7".
        Dim ColIndex As Integer = LetterToInt(cellAddr) + offsetColCount - 1
        Dim pattern As String = RegexHelper.PatternNumbers
        Dim numbers As String = RegexHelper.PickText(cellAddr, pattern)
        Dim RowIndex As Integer = Val(numbers) + offsetRowCount - 1
        Return RangeHelper.IntToLetter(ColIndex) + RowIndex.ToString
    End Function

    Shared Function CellAddressAddRow(cellAddr As String, num As Integer)
        ' Uses the same 1-based convention: num = 1 keeps the row and num = 4 moves "B2" to "B5".
        ' The return type is not declared, so callers receive an Object.
        Dim pattern As String = RegexHelper.PatternNumbers
        Dim numbers As String = RegexHelper.PickText(cellAddr, pattern)
        Dim RowIndex As Integer = Val(numbers) + num - 1
        pattern = RegexHelper.PatternLetters
        numbers = RegexHelper.PickText(cellAddr, pattern) + RowIndex.ToString
        Return numbers
    End Function

    Shared Function CellAddressAddCol(cellAddr As String, num As Integer)
        ' Keeps the row number and shifts the column by num - 1: "B2" with num 3 gives column 4,
        ' which is "D2".
        Dim pattern As String = RegexHelper.PatternNumbers
        Dim RowIndex As Integer = Val(RegexHelper.PickText(cellAddr, pattern))
        Dim ColIndex As Integer = LetterToInt(cellAddr) + num - 1
        Return RangeHelper.IntToLetter(ColIndex) + RowIndex.ToString
    End Function
    '*************************************************************************
    Shared Function RangeMultiColCount(tar As Range) As Integer
        ' For a multi-area range this counts the grid columns that hold at least one selected cell
        ' in any row. For example, A1:A2 together with C5 gives 2, while Columns.Count would
        ' report only the first area's 1.
        If tar Is Nothing Then Return 0
        If tar.Areas.Count = 1 Then Return tar.Columns.Count
        Dim mat As New MultiAreaDatar(tar, False)
        Dim res As Integer = 0
        ' The grid is walked column by column, and Exit For stops at the first selected row, so
        ' each column is counted once.
        For i = 1 To mat.Cols
            For k = 1 To mat.Rows
                If mat.IsInSelection(k, i) Then
                    res = res + 1
                    Exit For
                End If
            Next
        Next
        Return res
    End Function

    Shared Function RangeMultiRowCount(tar As Range) As Integer
        ' Same count done by rows: a grid row counts once if any of its cells is in the selection.
        If tar Is Nothing Then Return 0
        If tar.Areas.Count = 1 Then Return tar.Rows.Count
        Dim mat As New MultiAreaDatar(tar, False)
        Dim res As Integer = 0
        For i = 1 To mat.Rows
            For k = 1 To mat.Cols
                If mat.IsInSelection(i, k) Then
                    res = res + 1
                    Exit For
                End If
            Next
        Next
        Return res
    End Function
    '*********************************************************************************
    Shared Function GetColName(oneCell As Range) As String
        ' Only the first cell is used. Its relative address with digits removed gives the letters,
        ' so AB12 gives "AB".
        If oneCell Is Nothing Then Return ""
        oneCell = oneCell.Cells(1, 1)
        Dim cName As String = oneCell.Address(False, False).ToString.Replace("$", "")
        cName = System.Text.RegularExpressions.Regex.Replace(cName, "\d", "")
        Return cName
    End Function
    Shared Function GetColNames(rng As Range) As String()
        On Error Resume Next
        ' Lists the letters from the range's first column to its last. For a multi-area range,
        ' Column and Columns.Count come from the first area.
        Dim lstNames As New List(Of String)
        Dim c As Integer = rng.Column
        Dim cs As Integer = rng.Column + rng.Columns.Count - 1
        For i = c To cs
            lstNames.Add(RangeHelper.IntToLetter(i))
        Next
        Return lstNames.ToArray
    End Function
    Shared Function ColNameToIndex(tar As Range, colName As String) As Integer
        ' Matching ignores case, and the result is the 1-based position inside tar, not the sheet
        ' column. For tar C1:F9, "d" gives 2. A name not found, or a Nothing tar, gives -1.
        On Error Resume Next
        If tar Is Nothing Then Return -1
        For i = 1 To tar.Columns.Count
            If RangeHelper.GetColName(tar.Cells(1, i)).ToUpper() = colName.ToUpper() Then
                Return i
            End If
        Next
        Return -1
    End Function
    Shared Function GetColTexts(tar As Range) As String()
        ' Address(True, False) gives text like "C$1", and splitting on "$" keeps "C", so each cell
        ' of the first row adds an entry such as "[C".
        Dim lstNames As New List(Of String)
        Dim r As Range
        For Each r In tar.Rows(1).Cells
            lstNames.Add("[" & r.Address(True, False).ToString.Split(New Char() {CType("$", Char)})(0))
        Next
        Return lstNames.ToArray
    End Function
    Shared Function ReadFieldTexts(rng As Range) As List(Of String)
        ' Builds one label per column from the first row, in the form "[C] text". Values longer
        ' than 12 characters are cut: "Quarterly revenue" becomes "Quarterly re...". An empty cell
        ' leaves just "[C] ".
        On Error Resume Next
        Dim result As New List(Of String)
        If rng Is Nothing Then Return result
        For i = 1 To rng.Columns.Count
            Dim curCell As Range = rng.Cells(1, 1).Offset(0, i - 1)
            Dim strCell As String = "[" + RangeHelper.GetColName(curCell) + "] "
            Dim strText As String
            If curCell.Value Is Nothing Then
                strText = ""
            Else
                strText = curCell.Value.ToString
                If strText.Length > 12 Then
                    strText = strText.Substring(0, 12) + "..."
                End If
            End If
            strCell = strCell + strText
            result.Add(strCell)
        Next
        Return result
    End Function

    Shared Function CopyRowHeight(org As Range, tarCell As Range) As Boolean
        ' The target is sized to org, and each whole-row height is copied in order. Resume Next
        ' skips failures, and True is returned regardless.
        On Error Resume Next
        Dim tarRange As Range = tarCell.Resize(org.Rows.Count, org.Columns.Count)
        Dim i As Integer
        For i = 1 To org.Rows.Count
            tarRange.Rows(i).EntireRow.RowHeight = org.Rows(i).EntireRow.RowHeight
        Next
        Return True
    End Function

    Shared Function CopyColWidth(org As Range, tarCell As Range) As Boolean
        ' Same as CopyRowHeight, but whole-column widths are copied across.
        On Error Resume Next
        Dim tarRange As Range = tarCell.Resize(org.Rows.Count, org.Columns.Count)
        Dim i As Integer
        For i = 1 To org.Columns.Count
            tarRange.Columns(i).EntireColumn.ColumnWidth = org.Columns(i).EntireColumn.ColumnWidth
        Next
        Return True
    End Function

    Shared Sub SetBorder(r As Range, Optional isOutterBorder As Boolean = False)
        ' By default every edge and inside line gets a thin automatic-colour continuous line. With
        ' isOutterBorder, only the four outer edges are set and the inner lines are left as they
        ' were.
        On Error Resume Next
        If isOutterBorder = False Then
            With r.Borders
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = XlBorderWeight.xlThin
            End With
        Else
            With r.Borders(XlBordersIndex.xlEdgeTop)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = XlBorderWeight.xlThin
            End With
            With r.Borders(XlBordersIndex.xlEdgeBottom)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = XlBorderWeight.xlThin
            End With
            With r.Borders(XlBordersIndex.xlEdgeLeft)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = XlBorderWeight.xlThin
            End With
            With r.Borders(XlBordersIndex.xlEdgeRight)
                .LineStyle = XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = XlBorderWeight.xlThin
            End With

        End If
    End Sub

    Shared Sub ClearAllBorder(r As Range)
        ' All eight border indexes are cleared, diagonals and inside lines included. Resume Next
        ' lets a single cell, which has no inside lines, still have its edges cleared.
        On Error Resume Next
        r.Borders(XlBordersIndex.xlDiagonalDown).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlDiagonalUp).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlInsideVertical).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlLineStyleNone
    End Sub

    Shared Sub SetCellFontColor(curCell As Range, start As Integer, length As Integer, fg As System.Drawing.Color)
        ' Colours only the characters from the 1-based start for length characters.
        ' ColorTranslator.ToOle converts the .NET colour into the OLE colour value Excel expects.
        On Error Resume Next
        With curCell.Characters(start, length)
            .Font.Color = System.Drawing.ColorTranslator.ToOle(fg)
        End With
    End Sub

    Shared Function GetSelection_ResizeIfEntireRowCol() As Range
        ' Reads the current selection. When it spans every row or every column, the selection is
        ' shrunk to the used area and the user is asked whether to use the smaller range. Cancel
        ' restores the original selection and returns Nothing.
        On Error Resume Next
        Dim r As Range = GLB.xlApp.Selection

        If r Is Nothing Then Return Nothing
        Dim sheet As Worksheet = r.Worksheet
        Dim rowCount As Long = r.Rows.Count
        Dim colCount As Long = r.Columns.Count
        Dim maxRowCount As Long = sheet.Rows.Count
        Dim maxColCount As Long = sheet.Columns.Count
        ' Comparing with >= against the sheet's own size detects whole-column and whole-row
        ' selections in any grid size.
        If rowCount >= maxRowCount Or colCount >= maxColCount Then
            Dim fi_as As Range = RangeHelper.ResizeToUsedRange(r)
            Dim fi_asAddr As String = fi_as.Address(False, False)
            ' The reduced range is selected before the prompt so that the user sees the area being
            ' proposed.
            fi_as.Select()
            If CommHelper.MSGTT("A large number of rows or columns are selected.  " & fi_asAddr & "?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then
                r = fi_as
            Else
                r.Select()
                Return Nothing
            End If
        End If

        Return r

    End Function
    Private Shared Function ResizeToUsedRange(c As Range) As Range
        ' Keeps the top-left cell of c and pulls only the full-length sides back to the used
        ' range's last row or column. Example: columns B:D with a used range A1:F20 give B1:D20.
        On Error Resume Next

        Dim sheet As Worksheet = c.Worksheet
        Dim rowCount As Long = c.Rows.Count
        Dim colCount As Long = c.Columns.Count
        Dim maxRowCount As Long = sheet.Rows.Count
        Dim maxColCount As Long = sheet.Columns.Count

        Dim r As Range = c
        Dim lastRow As Long = c.Row
        Dim bottomRow As Long = lastRow + c.Rows.Count - 1
        Dim lastCol As Long = c.Column
        Dim rightCol As Long = lastCol + c.Columns.Count - 1


        Dim UsedRange As Range = sheet.UsedRange
        Dim x1 As Long = UsedRange.Row
        Dim y1 As Long = x1 + UsedRange.Rows.Count - 1
        Dim x2 As Long = UsedRange.Column
        Dim y2 As Long = x2 + UsedRange.Columns.Count - 1

        Dim newBottomRow As Long = bottomRow
        Dim newRightCol As Long = rightCol
        ' Only a selection that covers every row gets a new bottom; a selection of partial height
        ' keeps its own bottom row.
        If rowCount >= maxRowCount Then
            newBottomRow = y1
        End If
        If colCount >= maxColCount Then
            newRightCol = y2
        End If

        r = sheet.Range(sheet.Cells(lastRow, lastCol), sheet.Cells(newBottomRow, newRightCol))

        Return r
    End Function
    '*************************************************************************
    Shared Function GetValidRange_ResizeIfEntireRowCol(all As Range) As Range
        ' Same check and prompt as GetSelection_ResizeIfEntireRowCol, applied to the given range
        ' instead of the selection. It also changes the sheet's selection while asking.
        On Error Resume Next
        If all Is Nothing Then Return Nothing
        Dim sheet As Worksheet = all.Worksheet
        Dim rowCount As Long = all.Rows.Count
        Dim colCount As Long = all.Columns.Count
        Dim maxRowCount As Long = sheet.Rows.Count
        Dim maxColCount As Long = sheet.Columns.Count
        If rowCount >= maxRowCount Or colCount >= maxColCount Then
            Dim fi_as As Range = RangeHelper.ResizeToUsedRange(all)
            Dim fi_asAddr As String = fi_as.Address(False, False)
            fi_as.Select()
            If CommHelper.MSGTT("A large number of rows or columns are selected.  " & fi_asAddr & "?", MsgBoxStyle.OkCancel, "Hint") = MsgBoxResult.Ok Then
                all = fi_as
            Else
                all.Select()
                Return Nothing
            End If
        End If
        Return all
    End Function

    '-------------------重组选择区域
    Shared Function ResizeSameRowCols(baseRng As Range, ByRef resizeRng As Range) As Boolean
        ' Rebuilds resizeRng, anchored at its first cell, with the same area layout as baseRng.
        ' Example: base A1:B2,D5:D6 and an anchor at F10 give F10:G11 plus I14:I15. Because the
        ' parameter is ByRef, the caller's variable may already be changed when an exception leads
        ' to False.
        If baseRng Is Nothing Or resizeRng Is Nothing Then Return False
        Try
            resizeRng = resizeRng.Cells(1, 1)
            Dim sh As Worksheet = resizeRng.Worksheet
            ' Rows.Count and Columns.Count of a multi-area range come from its first area, so this
            ' block copies the first area's size.
            resizeRng = resizeRng.Resize(baseRng.Rows.Count, baseRng.Columns.Count)
            Dim fr As Integer = baseRng.Areas(1).Row
            Dim fc As Integer = baseRng.Areas(1).Column
            For m = 2 To baseRng.Areas.Count
                Dim rr As Range = baseRng.Areas(m)
                ' Each further area is placed at the same row and column distance from the anchor
                ' as it sits from the base's first area: D5 is 4 rows and 3 columns from A1, so
                ' F10 moves to I14.
                Dim vr As Range = resizeRng.Areas(1).Resize(rr.Rows.Count, rr.Columns.Count).Offset(rr.Row - fr, rr.Column - fc)
                resizeRng = GLB.xlApp.Union(resizeRng, vr)
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Shared Function GetRowColUsedRange(all As Range) As Range
        ' Trims a one-row or one-column range down to the stretch between its first and last
        ' non-empty cells by using End, the same jumps as Ctrl+arrow. A blank single cell gives
        ' Nothing.
        On Error Resume Next

        If all Is Nothing Then Return Nothing
        Dim resultBegin = all.Cells(1, 1)

        If all.Cells.Count = 1 And String.IsNullOrEmpty(resultBegin.Value?.ToString) Then
            Return Nothing
        End If
        ' 判断区域单元格内容
        Dim resultEnd = (all.Cells(all.Rows.Count, all.Columns.Count))
        ' Example for a row: in A1:F1 with values only in C1:D1, the start jumps right to C1 and
        ' the empty end jumps left to D1, which gives C1:D1.
        If all.EntireRow.Count = 1 Then
            If String.IsNullOrEmpty(resultBegin.Value?.ToString) Then
                Dim bottom As Range = resultBegin.End(XlDirection.xlToRight)
                ' If the jump right lands beyond the range's last cell, the range holds no value,
                ' so Nothing is returned.
                If bottom.Column > resultEnd.Column Then
                    Return Nothing
                Else
                    resultBegin = bottom
                End If
            End If


            If String.IsNullOrEmpty(resultEnd.Value?.ToString) Then
                resultEnd = resultEnd.End(XlDirection.xlToLeft)
            End If
        End If

        ' The same trimming for a column, using xlDown and xlUp. A jump down past the last cell
        ' means the column is empty and gives Nothing.
        If all.EntireColumn.Count = 1 Then
            If String.IsNullOrEmpty(resultBegin.Value?.ToString) Then
                Dim rb As Range = resultBegin.End(XlDirection.xlDown)
                If rb.Row > resultEnd.Row Then
                    Return Nothing
                Else
                    resultBegin = rb
                End If
            End If


            If String.IsNullOrEmpty(resultEnd.Value?.ToString) Then
                resultEnd = resultEnd.End(XlDirection.xlUp)
            End If
        End If
        Return all.Worksheet.Range(resultBegin, resultEnd)
    End Function

    '-------------------计算行号
    Shared Function GetMaxRowIndex(startCell As Range) As Long
        ' Jumps up from the sheet's last row in the start cell's column to find the lowest
        ' non-empty cell. The result is never below 1 or above startCell's row: with data ending
        ' at A3 and a start at A5, it returns 5.
        On Error Resume Next
        If startCell Is Nothing Then Return -1
        Dim r1 As Long = startCell.Worksheet.Rows.Count
        Dim maxRow As Long = 1, tmp As Long
        tmp = startCell.Worksheet.Cells(r1, startCell.Column).End(XlDirection.xlUp).Row
        If tmp > maxRow Then maxRow = tmp
        If maxRow < startCell.Row Then maxRow = startCell.Row
        Return maxRow
    End Function

    Shared Function GetLastBlankRow(startCell As Range, cols As Integer, ByRef r As Range) As Boolean
        ' Finds the first row below the lowest data across cols columns starting at startCell's
        ' column, and returns in r the cell of that row in startCell's column. A negative cols, or
        ' columns past the sheet edge, give False.
        On Error Resume Next
        If startCell Is Nothing Then Return False
        If cols < 0 Then Return False
        Dim maxrowCount As Long = startCell.Worksheet.Rows.Count
        If startCell.Column + cols - 1 > startCell.Worksheet.Columns.Count Then Return False
        r = Nothing
        Dim i As Long
        Dim maxRow As Long = 1, tmp As Long
        For i = 1 To cols
            ' Example: with cols = 2 from B2 and data ending at B10 and C14, the jumps give 11 and
            ' 15, so r becomes B15. The row is never above startCell's row.
            tmp = startCell.Worksheet.Cells(maxrowCount, startCell.Column + i - 1).End(XlDirection.xlUp).Row + 1
            If tmp > maxRow Then maxRow = tmp
        Next
        If maxRow < startCell.Row Then maxRow = startCell.Row
        r = startCell.Worksheet.Cells(maxRow, startCell.Column)
        Return True
    End Function
    '*************************************************************************
    Shared Function GetWithoutFirstRow(rng As Range) As Range
        ' Only the first area is used. A one-row range gives Nothing, because nothing remains once
        ' the header row is dropped.
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then
            rng = rng.Areas(1)
        End If
        If rng.Rows.Count = 1 Then
            Return Nothing
        End If
        Return rng.Worksheet.Range(rng.Cells(2, 1), rng.Cells(rng.Rows.Count, rng.Columns.Count))
    End Function

    Shared Function GetWithoutFirstCol(rng As Range) As Range
        ' Drops the first column of the first area, and gives Nothing when only one column exists.
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then
            rng = rng.Areas(1)
        End If
        If rng.Columns.Count = 1 Then
            Return Nothing
        End If
        Return rng.Worksheet.Range(rng.Cells(1, 2), rng.Cells(rng.Rows.Count, rng.Columns.Count))
    End Function

    Shared Function GetWithoutLastRow(rng As Range) As Range
        ' Drops the last row of the first area, and gives Nothing when only one row exists.
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then
            rng = rng.Areas(1)
        End If
        If rng.Rows.Count = 1 Then
            Return Nothing
        End If
        Return rng.Worksheet.Range(rng.Cells(1, 1), rng.Cells(rng.Rows.Count - 1, rng.Columns.Count))
    End Function

    Shared Function GetWithoutLastCol(rng As Range) As Range
        ' Drops the last column of the first area, and gives Nothing when only one column exists.
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then
            rng = rng.Areas(1)
        End If
        If rng.Columns.Count = 1 Then
            Return Nothing
        End If
        Return rng.Worksheet.Range(rng.Cells(1, 1), rng.Cells(rng.Rows.Count, rng.Columns.Count - 1))
    End Function

    '*************************************************************************
    ''' <summary>
    ''' 数据区域横纵坐标起始位置1开始
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="bRow">第几行的数字</param>
    ''' <param name="bCol">第几列的数字</param>
    ''' <param name="rows">多少行的数字</param>
    ''' <param name="cols">多少列的数字</param>
    ''' <returns></returns>
    Shared Function PartRange(tar As Range, bRow As Integer, bCol As Integer, rows As Integer, cols As Integer) As Range
        ' bRow and bCol are 1-based inside tar, and the end is clamped to tar's last row and
        ' column. In A1:E10, (2, 2, 3, 3) gives B2:D4, while (8, 2, 5, 1) stops at row 10 and
        ' gives B8:B10. Any exception gives Nothing.
        Try
            Dim sh As Worksheet = tar.Worksheet
            Dim aa As Range = tar.Cells(bRow, bCol)
            Dim re As Integer
            Dim ce As Integer
            If (bRow + rows) > tar.Rows.Count Then
                re = tar.Rows.Count
            Else
                re = bRow + rows - 1
            End If
            If (bCol + cols) > tar.Columns.Count Then
                ce = tar.Columns.Count
            Else
                ce = bCol + cols - 1
            End If
            Dim ee As Range = tar.Cells(re, ce)
            Return sh.Range(aa, ee)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    '*************************************************************************
    '-------------------生成Range
    Shared Function GenerateRange(sh As Worksheet, rows As List(Of Integer), cols As List(Of Integer)) As Range
        ' Each (rows(i), cols(i)) pair names one cell. The addresses are joined into comma lists,
        ' turned into ranges and combined with RangeMergeHelper.UnionRange. Lists of unequal
        ' length give Nothing.
        If rows.Count <> cols.Count Then Return Nothing

        Dim result As List(Of String) = New List(Of String)
        Dim lstr As String = String.Empty
        Dim i As Integer
        For i = 0 To rows.Count - 1
            Dim adr As String = GenerateCellAddress(cols(i), rows(i), False)
            If i = rows.Count - 1 Then
                lstr = lstr + adr + ","
                result.Add(lstr.TrimEnd(New Char() {CType(",", Char)}))
            Else
                ' The length check comes before each address is added, so a chunk under 240
                ' characters grows by at most one address and a comma. An address like XFD1048576
                ' plus a comma is 11 characters, so every chunk stays under the 255-character
                ' limit that Excel puts on an address string.
                If lstr.Length >= 240 Then
                    result.Add(lstr.TrimEnd(New Char() {CType(",", Char)}))
                    lstr = adr + ","
                Else
                    lstr = lstr + adr + ","
                End If
            End If
        Next
        Dim rngs As New List(Of Range)
        Dim tr As Range
        Dim astr1 As String
        ' Every chunk becomes its own Range on sh, and the union then joins them into one
        ' multi-area result.
        For Each astr1 In result
            tr = sh.Range(astr1)
            rngs.Add(tr)
        Next
        Return RangeMergeHelper.UnionRange(rngs)
    End Function

    Shared Function GenerateRange(baseRange As Range, rows As List(Of Integer), cols As List(Of Integer)) As Range
        ' Same chunked build as the worksheet overload, but the row and column numbers are 1-based
        ' inside baseRange: with a base starting at C5, the pair (1, 1) gives C5.
        If rows.Count <> cols.Count Then Return Nothing
        ' br and bc hold the base's first row and column minus 1, so adding a 1-based index lands
        ' on the right sheet row or column.
        Dim br As Integer = baseRange.Rows(1).Row - 1
        Dim bc As Integer = baseRange.Columns(1).Column - 1

        Dim lstrs As New List(Of String)
        Dim lstr As String = String.Empty
        Dim i As Integer
        For i = 0 To rows.Count - 1
            Dim adr As String = GenerateCellAddress(cols(i) + bc, br + rows(i), False)
            If i = rows.Count - 1 Then
                lstr = lstr + adr + ","
                lstrs.Add(lstr.TrimEnd(New Char() {CType(",", Char)}))
            Else
                If lstr.Length >= 240 Then
                    lstrs.Add(lstr.TrimEnd(New Char() {CType(",", Char)}))
                    lstr = adr + ","
                Else
                    lstr = lstr + adr + ","
                End If
            End If
        Next
        Dim sh As Worksheet = baseRange.Worksheet

        Dim lstRanges As New List(Of Range)
        Dim tr As Range
        Dim astr1 As String
        For Each astr1 In lstrs
            tr = sh.Range(astr1)
            lstRanges.Add(tr)
        Next
        Return RangeMergeHelper.UnionRange(lstRanges)
    End Function

    '*************************************************************************
    Shared Function SplitHideNoHideRng(all As Range, Optional onlyFilter As Boolean = True) As List(Of Range)
        ' Nothing gives an empty list. The RangeSplit result is always returned; a visible/hidden
        ' split is requested only for multi-cell ranges, and only when onlyFilter is False or the
        ' sheet is filtered and hides some of the cells.
        Dim lstRng As New List(Of Range)
        If all Is Nothing Then Return lstRng
        Dim sp As New RangeSplit(all, 0)
        If all.Cells.Count > 1 Then
            If onlyFilter = False Or (all.Worksheet.FilterMode = True AndAlso HasHiddenCells(all) = True) Then
                sp.SplitVisbleAndHidden()
            End If
        End If
        lstRng = sp.RangeList
        Return lstRng
    End Function

    Shared Function SpecialCells(aRange As Range, aCellType As XlCellType, Optional aCellsValue As Object = 23) As Range
        ' The result is intersected with aRange because SpecialCells called on a single cell
        ' searches the used range instead of the cell. When no matching cell exists, SpecialCells
        ' throws, and that gives Nothing.
        If aRange Is Nothing Then Return Nothing
        Try
            Return GLB.xlApp.Intersect(aRange, aRange.SpecialCells(aCellType, aCellsValue))
        Catch
            Return Nothing
        End Try
    End Function
    Shared Function GetSelectionValid() As Range
        ' The selection is clipped to the sheet's used range. A selection outside it gives
        ' Nothing, and so does one that is not a Range, such as a selected shape.
        On Error Resume Next
        Dim selection As Range = GLB.xlApp.Selection
        If selection Is Nothing Then Return Nothing
        Dim curWorksheet As Worksheet = selection.Worksheet
        Return GLB.xlApp.Intersect(curWorksheet.UsedRange, selection)
    End Function
    Shared Function GetRangeValid(tar As Range) As Range
        ' Clips tar to its sheet's used range, so whole columns shrink to their used part, and a
        ' range with no overlap gives Nothing.
        On Error Resume Next
        If tar Is Nothing Then Return Nothing
        Dim curWorksheet As Worksheet = tar.Worksheet
        Return tar.Application.Intersect(curWorksheet.UsedRange, tar)
    End Function
    '-------------------获取使用EXCEL文件的已使用区域
    Shared Function GetUsedRange(ws As Worksheet, Optional isRealDataArea As Boolean = False) As Range
        ' Without isRealDataArea this is just UsedRange. With it, the bottom and right edges are
        ' moved to the last cells that really hold data or merges, while the used range's top-left
        ' corner is kept.
        Dim UsedRng As Range = ws.UsedRange
        If Not isRealDataArea Then Return UsedRng
        If UsedRng Is Nothing Then Return Nothing
        If UsedRng.Rows.Count = 1 And UsedRng.Columns.Count = 1 Then Return UsedRng
        Dim rr As Range = Nothing

        ' Searching backwards for "*" from A1 wraps around to the end of the sheet, so the first
        ' hit is the cell in the last column that holds anything, formulas included.
        rr = ws.Cells.Find(What:="*", After:=ws.Cells(1, 1), LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByColumns, SearchDirection:=Excel.XlSearchDirection.xlPrevious, MatchCase:=False)
        Dim ll As Range = Nothing
        ' The same backward search in row order finds the cell in the last row that holds
        ' anything.
        ll = ws.Cells.Find(What:="*", After:=ws.Cells(1, 1), LookIn:=Excel.XlFindLookIn.xlFormulas, LookAt:=XlLookAt.xlPart, SearchOrder:=Excel.XlSearchOrder.xlByRows, SearchDirection:=Excel.XlSearchDirection.xlPrevious, MatchCase:=False)
        ws.Cells.Find(What:="", SearchDirection:=Excel.XlSearchDirection.xlNext) '这行防止对后续弹窗查找 xlByColumns/xlByRows产生影响
        ' When neither search finds content, the sheet is treated as empty and A1 is returned.
        If (rr Is Nothing) Or (ll Is Nothing) Then
            Return ws.Cells(1, 1)
        End If
        Dim maxR As Integer = ll.Row
        Dim maxC As Integer = rr.Column

        Dim ar As Integer = UsedRng.Cells(1, 1).Row
        Dim ac As Integer = UsedRng.Cells(1, 1).Column
        Dim br As Integer = UsedRng.Row + UsedRng.Rows.Count - 1
        Dim bc As Integer = UsedRng.Column + UsedRng.Columns.Count - 1
        ' If the used range's bottom-right already matches the found edges, the range from the
        ' used range's top-left to those edges is returned, or the plain used range if the edges
        ' lie above or left of it.
        If br = maxR And bc = maxC Then
            If maxR >= ar And maxC >= ac Then
                Return ws.Range(ws.Cells(ar, ac), ws.Cells(maxR, maxC))
            Else
                Return UsedRng
            End If
        Else
            ' Otherwise the rows and columns between the found edge and the used range's edge are
            ' searched for anything IsColBlank does not count as blank, which includes merged
            ' cells that Find cannot see.
            Dim maxr2 As Integer = GetDataMaxRowIndex(ws, maxR, br)
            Dim maxc2 As Integer = GetDataMaxColIndex(ws, maxC, bc)
            Return ws.Range(ws.Cells(ar, ac), ws.Cells(maxr2, maxc2))

        End If
    End Function
    Private Shared Function GetDataMaxRowIndex(c As Worksheet, minr As Integer, maxr As Integer) As Integer
        ' Returns the last row between minr + 1 and maxr that IsColBlank does not call blank, or
        ' minr if all of them are blank. The result is always clamped into minr..maxr.
        On Error Resume Next
        If maxr <= minr Then Return minr
        Dim res As Integer = maxr
        ' If the whole span is blank, the search is skipped at once.
        Dim r As Range = c.Range(c.Rows(minr + 1), c.Rows(maxr))
        If IsColBlank(r) Then Return minr

        Dim minIndex As Integer = minr + 1
        Dim maxIndex As Integer = maxr
        ' Invariant: rows after maxIndex are blank and some row from minIndex onward is not. A
        ' blank upper half moves maxIndex below mid, and a non-blank upper half moves minIndex up
        ' to mid. Example: minr 10, maxr 20, last data at row 13 gives 11..20, then 11..14, then
        ' 12..14, then 13..14.
        Do While minIndex < maxIndex
            If minIndex + 1 >= maxIndex Then
                Exit Do
            End If
            Dim mid As Integer = Math.Floor((maxIndex + minIndex) / 2)
            If mid < minIndex Or mid > maxIndex Then Exit Do
            r = c.Range(c.Rows(mid), c.Rows(maxIndex))
            If IsColBlank(r) Then
                maxIndex = mid - 1
            Else
                minIndex = mid
            End If
        Loop
        ' Once at most two candidates remain, they are checked from the bottom up. In the example,
        ' row 14 is blank and row 13 is returned.
        If minIndex < maxIndex Then
            For i = maxIndex To minIndex Step -1
                If IsColBlank(c.Rows(i)) = False Then
                    Return i
                End If
            Next
            res = minIndex - 1
        Else
            res = maxIndex
        End If
        If res < minr Then res = minr
        If res > maxr Then res = maxr
        Return res
    End Function

    Private Shared Function GetDataMaxColIndex(c As Worksheet, minc As Integer, maxc As Integer) As Integer
        ' Column version of GetDataMaxRowIndex, with the same halving, final scan and clamp into
        ' minc..maxc.
        On Error Resume Next
        If maxc <= minc Then Return minc
        Dim res As Integer = maxc
        Dim r As Range = c.Range(c.Columns(minc + 1), c.Columns(maxc))
        If IsColBlank(r) Then Return minc

        Dim minIndex As Integer = minc + 1
        Dim maxIndex As Integer = maxc
        Do While minIndex < maxIndex
            If minIndex + 1 >= maxIndex Then
                Exit Do
            End If
            Dim mid As Integer = Math.Floor((maxIndex + minIndex) / 2)
            If mid < minIndex Or mid > maxIndex Then Exit Do

            r = c.Range(c.Columns(mid), c.Columns(maxIndex))
            If IsColBlank(r) Then
                maxIndex = mid - 1
            Else
                minIndex = mid
            End If
        Loop
        If minIndex < maxIndex Then
            For i = maxIndex To minIndex Step -1
                If IsColBlank(c.Columns(i)) = False Then
                    Return i
                End If
            Next
            res = minIndex - 1
        Else
            res = maxIndex
        End If
        If res < minc Then res = minc
        If res > maxc Then res = maxc
        Return res
    End Function

    Private Shared Function IsColBlank(r As Range) As Boolean
        ' A block counts as blank only when CountA finds nothing and MergeCells is False, so an
        ' empty merged area keeps a row or column in the data range. Any exception counts as not
        ' blank.
        Try
            If r.Application.WorksheetFunction.CountA(r) > 0 Then
                Return False
            End If
            If r.MergeCells = False Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Shared Function GetDataRange(tar As Range) As Range
        ' Trims tar to the block between its first and last non-blank rows and columns, all
        ' numbered inside tar. If both maximums are 1, only the first cell is returned.
        On Error Resume Next
        If tar Is Nothing Then Return Nothing
        Dim rr As Range = Nothing
        Dim maxr As Integer = GetMaxRow(tar)
        Dim maxc As Integer = GetMaxCol(tar)
        If maxr = 1 And maxc = 1 Then
            rr = tar.Cells(1, 1)
        Else
            Dim minr As Integer = GetMinRow(tar)
            Dim minc As Integer = GetMinCol(tar)
            rr = tar.Worksheet.Range(tar.Cells(minr, minc), tar.Cells(maxr, maxc))
        End If
        Return rr
    End Function

    Shared Function GetMinRow(rng As Range) As Integer
        ' A Nothing range or a single row gives 1. The halving keeps the first non-blank row
        ' between minIndex and maxIndex: a blank top half moves minIndex past mid, and otherwise
        ' maxIndex becomes mid.
        On Error Resume Next
        If rng Is Nothing Or rng.Rows.Count = 1 Then Return 1
        Dim r As Range

        Dim maxIndex As Integer = rng.Rows.Count
        Dim minIndex As Integer = 1
        Dim mid As Integer = 1
        Dim index As Integer = 1
        Do While minIndex + 1 < maxIndex
            mid = Math.Floor((minIndex + maxIndex) / 2)
            r = rng.Worksheet.Range(rng.Rows(minIndex), rng.Rows(mid))
            If IsColBlank(r) Then
                minIndex = mid + 1
            Else
                maxIndex = mid
            End If
        Loop
        ' The remaining two candidates are checked from the top down, and the first non-blank one
        ' is returned at once. If neither is non-blank, the function's result is minIndex.
        If minIndex < maxIndex Then
            For i = minIndex To maxIndex
                If IsColBlank(rng.Rows(i)) = False Then
                    Return i
                End If
            Next
            index = maxIndex + 1
        Else
            index = minIndex
        End If
        Return minIndex
    End Function
    Shared Function GetMinCol(rng As Range) As Integer
        ' Column version of GetMinRow, with the same halving. When the final scan finds nothing,
        ' it returns maxIndex + 1.
        On Error Resume Next
        If rng Is Nothing Or rng.Columns.Count = 1 Then Return 1
        Dim r As Range

        Dim maxIndex As Integer = rng.Columns.Count
        Dim minIndex As Integer = 1
        Dim mid As Integer = 1
        Dim index As Integer = 1
        Do While minIndex + 1 < maxIndex
            mid = Math.Floor((minIndex + maxIndex) / 2)
            r = rng.Worksheet.Range(rng.Columns(minIndex), rng.Columns(mid))
            If IsColBlank(r) Then
                minIndex = mid + 1
            Else
                maxIndex = mid
            End If
        Loop
        If minIndex < maxIndex Then
            For i = minIndex To maxIndex
                If IsColBlank(rng.Columns(i)) = False Then
                    Return i
                End If
            Next
            index = maxIndex + 1
        Else
            index = minIndex
        End If
        Return index
    End Function
    '*************************************************************************
    Shared Function GetMaxRow(rng As Range) As Integer
        ' Halves toward the last non-blank row inside rng. A blank lower half moves maxIndex below
        ' mid, and otherwise minIndex becomes mid. The last candidates are scanned from the
        ' bottom, and if none is non-blank the result is minIndex - 1.
        On Error Resume Next
        If rng Is Nothing Or rng.Rows.Count = 1 Then Return 1
        Dim r As Range
        Dim maxIndex As Integer = rng.Rows.Count
        Dim minIndex As Integer = 1
        Dim mid As Integer = 1
        Dim index As Integer = maxIndex
        Do While minIndex + 1 < maxIndex
            mid = Math.Floor((minIndex + maxIndex) / 2)
            r = rng.Worksheet.Range(rng.Rows(mid), rng.Rows(maxIndex))
            If IsColBlank(r) Then
                maxIndex = mid - 1
            Else
                minIndex = mid
            End If
        Loop
        If minIndex < maxIndex Then
            For i = maxIndex To minIndex Step -1
                If IsColBlank(rng.Rows(i)) = False Then
                    Return i
                End If
            Next
            index = minIndex - 1
        Else
            index = maxIndex
        End If
        Return index
    End Function

    Shared Function GetMaxCol(rng As Range) As Integer
        ' Column version of GetMaxRow, scanning from the right. If no candidate is non-blank, the
        ' result is minIndex - 1.
        On Error Resume Next
        If rng Is Nothing Or rng.Columns.Count = 1 Then Return 1
        Dim r As Range
        Dim maxIndex As Integer = rng.Columns.Count
        Dim minIndex As Integer = 1
        Dim mid As Integer = 1
        Dim index As Integer = maxIndex
        Do While minIndex + 1 < maxIndex
            mid = Math.Floor((minIndex + maxIndex) / 2)
            r = rng.Worksheet.Range(rng.Columns(mid), rng.Columns(maxIndex))
            If IsColBlank(r) Then
                maxIndex = mid - 1
            Else
                minIndex = mid
            End If
        Loop
        If minIndex < maxIndex Then
            For i = maxIndex To minIndex Step -1
                If IsColBlank(rng.Columns(i)) = False Then
                    Return i
                End If
            Next
            index = minIndex - 1
        Else
            index = maxIndex
        End If
        Return index
    End Function
    '*************************************************************************
    Shared Function RangeToDt(tar As Range, Optional isHaveTitle As Boolean = False, Optional IsRowIndex As Boolean = False,
                              Optional isString As Boolean = True, Optional isVisable As Boolean = False,
                              Optional isVertical As Boolean = False) As System.Data.DataTable
        ' The whole range is read into one 1-based value array before any column is built, so the
        ' cells are read in a single pass rather than one by one.
        Dim values(,) As Object = Nothing
        UnUseExcelHelper.ReadRange(tar, values)
        '-----------单元格一起处理
        If isVertical = True Then
            ' With isVertical, the array is transposed so that each sheet column becomes a record
            ' and each sheet row becomes a field. The row and column counts below are swapped to
            ' match.
            values = RangeHelper.TransposArray(values)
        End If
        Dim rCount = If(isVertical, tar.Columns.Count, tar.Rows.Count)
        Dim cCount = If(isVertical, tar.Rows.Count, tar.Columns.Count)
        '-----------初始化
        Dim hd As New Dictionary(Of String, Integer)
        Dim dt As New System.Data.DataTable
        Dim dc As System.Data.DataColumn
        ' The optional index column comes first, so the data fields start at index 1 in every row
        ' when it is present.
        If IsRowIndex = True Then
            dc = New System.Data.DataColumn("行索引", GetType(Integer))
            dt.Columns.Add(dc)
        End If
        '-----------生成表头
        Dim c As Integer
        For c = 1 To cCount
            Dim hdStr As String
            Dim hdType As Type
            If isHaveTitle = True Then
                ' Repeated header texts get numbered suffixes: "Name", "Name", "Name" become
                ' "Name", "Name_1", "Name_2". An empty header cell becomes "" and is numbered the
                ' same way.
                hdStr = If(values(1, c) Is Nothing, "", values(1, c).ToString)
                If hd.ContainsKey(hdStr) = True Then
                    hd(hdStr) += 1
                    hdStr = hdStr + "_" + hd(hdStr).ToString
                Else
                    hd.Add(hdStr, 0)
                End If
            Else
                ' Without a header row, columns are named by their sheet letters, counted from
                ' tar's first column: a range starting at C gives C, D, E.
                hdStr = IntToLetter(c + tar.Column - 1)
            End If
            If isString = True Then
                hdType = GetType(String)
            Else
                ' With isString False, each column takes the .NET type of its first non-empty
                ' value below the header.
                hdType = ColDataType(values, c, If(isHaveTitle = True, 2, 1))
            End If
            dc = New System.Data.DataColumn(hdStr, hdType)
            dt.Columns.Add(dc)
        Next
        Dim begr As Integer
        If isHaveTitle = True Then
            begr = 2
        Else
            begr = 1
        End If
        '--------------生成数据
        Dim r As Integer
        For r = begr To rCount
            Dim dr = dt.NewRow
            Dim dc1 As Integer = 0
            If IsRowIndex = True Then
                ' The index stores the array row number r, so when a header row exists the first
                ' record gets 2.
                dr(dc1) = r
                dc1 += 1
            End If
            For c = 1 To cCount
                Try
                    ' A missing value becomes "" in String columns and DBNull in typed ones;
                    ' present values are stored as text when isString is set.
                    dr(dc1 + c - 1) = If(Not values(r, c) Is Nothing, If(isString, values(r, c).ToString, values(r, c)), If(dt.Columns(dc1 + c - 1).DataType Is GetType(String), CObj(""), DBNull.Value))
                Catch ex As Exception
                    ' A failed assignment asks the user; choosing No rethrows and abandons the
                    ' table, and any other answer leaves that field unset and carries on.
                    If CommHelper.MSGTT("Error occured when reading " + ex.ToString + ", ignore error and continue?", MsgBoxStyle.YesNo, "Hint") = MsgBoxResult.No Then
                        Throw ex
                    End If

                End Try
            Next
            dt.Rows.Add(dr)
        Next
        '--------------隐藏行列处理
        If isVisable = True Then
            ' lstHiddenR collects the 1-based record positions that are hidden, and lstRow
            ' collects the hidden field positions. In vertical mode, rows and columns swap roles
            ' in the Hidden checks.
            Dim lstRow As List(Of Integer) = New List(Of Integer)
            Dim lstHiddenR As List(Of Integer) = New List(Of Integer)
            Dim tt As Range
            '--------------隐藏行处理
            For i = 1 To rCount
                tt = If(isVertical, tar.Cells(1, i), tar.Cells(i, 1))
                If (isVertical = False And tt.EntireRow.Hidden) OrElse (isVertical = True And tt.EntireColumn.Hidden) Then
                    lstHiddenR.Add(i)
                End If
            Next
            For i = 1 To cCount
                tt = If(isVertical, tar.Cells(i, 1), tar.Cells(1, i))
                If (isVertical = False And tt.EntireColumn.Hidden) OrElse (isVertical = True And tt.EntireRow.Hidden) Then
                    lstRow.Add(i)
                End If
            Next
            If lstHiddenR.Count > 0 Then
                ' The rows were only added, not accepted, so Delete removes them immediately and
                ' shifts later rows up. Walking from last to first keeps each stored position
                ' valid. The header position 1 has no DataRow, so it is skipped, and the other
                ' positions are shifted by 2 or 1.
                For i = lstHiddenR.Count - 1 To 0 Step -1
                    If isHaveTitle = True AndAlso lstHiddenR(i) = 1 Then
                        Continue For
                    End If
                    dt.Rows(lstHiddenR(i) - If(isHaveTitle = True, 2, 1)).Delete()
                Next
            End If
            '--------------隐藏行处理
            '--------------隐藏列处理
            If lstRow.Count > 0 Then
                ' Hidden columns are removed from the right for the same reason, with the position
                ' moved one place when the index column occupies slot 0.
                For i = lstRow.Count - 1 To 0 Step -1
                    dt.Columns.RemoveAt(lstRow(i) - 1 + If(IsRowIndex = True, 1, 0))
                Next
            End If

            ' Commits the remaining rows, so the returned table reports them as unchanged.
            dt.AcceptChanges()
            '--------------隐藏列处理
        End If

        Return dt
    End Function

    Private Shared Function ColDataType(c As Object(,), col As Integer, Optional begr As Integer = 1) As Type
        ' Moves down from begr past Nothing entries and takes the type of the first value it
        ' finds. If the scan reaches the array's upper row bound, String is used.
        While begr < UBound(c) AndAlso c(begr, col) Is Nothing
            begr += 1
        End While
        If begr >= UBound(c) Then Return GetType(String)
        Return c(begr, col).GetType()
    End Function
    Shared Function TransposArray(data(,) As Object) As Object(,)
        ' The result's bounds are swapped, so an (r, c) array becomes (c, r). Only indexes from 1
        ' are copied, and the 0 row and column stay Nothing.
        Dim realrCount = UBound(data, 1)
        Dim realcCount = UBound(data, 2)
        Dim rev(realcCount, realrCount) As Object
        For i = 1 To realrCount
            For k = 1 To realcCount
                rev(k, i) = data(i, k)
            Next
        Next
        Return rev
    End Function
    '*************************************************************************
    '------------------将DataTable写入到Range
    Shared Sub WriteTable(range As Range, dt As System.Data.DataTable, Optional type As Integer = 1)
        ' A Nothing range, a Nothing table, or a table without rows writes nothing.
        If range Is Nothing Or dt Is Nothing Then Exit Sub
        If dt.Rows.Count = 0 Then Exit Sub

        Dim data As Object(,)
        Dim r, c As Integer
        Dim realrCount = dt.Rows.Count
        Dim realcCount = dt.Columns.Count
        ' With type 1, the array takes the target range's size: table rows or columns beyond it
        ' are dropped, and extra range cells get Nothing. Any other type sizes the array to the
        ' table.
        If type = 1 Then
            realrCount = range.Rows.Count
            realcCount = range.Columns.Count
        End If
        ' Upper bounds are the counts, so the array is read from index 1 and slot 0 in each
        ' dimension stays empty.
        ReDim data(realrCount, realcCount)
        For r = 1 To realrCount
            If r > dt.Rows.Count Then Continue For
            For c = 1 To realcCount
                If c > dt.Columns.Count Then Continue For
                data(r, c) = dt.Rows(r - 1)(c - 1)
            Next
        Next
        ' The whole array is handed to SingleAreaDatar.WriteOuterData in one call rather than
        ' written cell by cell.
        SingleAreaDatar.WriteOuterData(range, data, 1, False)
    End Sub

    '*************************************************************************
    Shared Function GetRangeBitMap(tar As Range) As System.Drawing.Bitmap
        On Error Resume Next
        If tar Is Nothing Then Return Nothing
        Dim bmp As System.Drawing.Bitmap = Nothing
        ' Clears the clipboard before copying so that a leftover image cannot be taken as the new
        ' picture. Whatever the clipboard held before is lost.
        Clipboard.Clear()
        ' Copies the range as it appears on screen in picture form; the metafile is tried first
        ' and a plain bitmap is used as the fallback.
        tar.CopyPicture(Microsoft.Office.Interop.Excel.XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlPicture)
        Dim bCopy As IDataObject = Clipboard.GetDataObject()
        If bCopy.GetDataPresent(DataFormats.EnhancedMetafile) Then
            ' The metafile is rendered into a Bitmap and then disposed, so only the bitmap
            ' outlives this call.
            Dim meta As System.Drawing.Imaging.Metafile = MetafileHelper.GetEnhMetafileOnClipboard(IntPtr.Zero)
            bmp = New System.Drawing.Bitmap(meta)
            If meta IsNot Nothing Then meta.Dispose()
        End If
        If Not bmp Is Nothing Then
            Return bmp
        End If
        ' Reached only when no enhanced metafile produced a bitmap; a Bitmap format on the
        ' clipboard is used instead, and otherwise Nothing is returned.
        If bCopy.GetDataPresent(DataFormats.Bitmap) Then
            bmp = CType(bCopy.GetData(DataFormats.Bitmap), System.Drawing.Bitmap)
        End If

        Return bmp
    End Function

    Shared Function GetRangeBitMapNew(tar As Range) As System.Drawing.Bitmap
        ' Copies the range in bitmap form and reads the clipboard's Bitmap entry. Unlike
        ' GetRangeBitMap, it does not clear the clipboard first.
        On Error Resume Next
        Dim bmp As System.Drawing.Bitmap = Nothing
        tar.CopyPicture(Microsoft.Office.Interop.Excel.XlPictureAppearance.xlScreen, XlCopyPictureFormat.xlBitmap)
        Dim bCopy As IDataObject = Clipboard.GetDataObject()
        bmp = bCopy.GetData(DataFormats.Bitmap)

        If bCopy.GetDataPresent(DataFormats.Bitmap) Then
            bmp = bCopy.GetData(DataFormats.Bitmap)
        End If

        Return bmp
    End Function

    Shared Sub DeletePicInRange(tar As Range)
        Dim app As Excel.Application
        ' A shape counts as inside when its top-left cell lies in tar, even if the shape extends
        ' beyond the range.
        app = tar.Application
        Dim s As Microsoft.Office.Interop.Excel.Shape
        For Each s In tar.Worksheet.Shapes
            Dim r As Range = app.Intersect(tar, s.TopLeftCell)
            If r Is Nothing Then Continue For
            s.Delete()
        Next
    End Sub

    Shared Sub DeletePicNotInRange(tar As Range)
        Dim app As Excel.Application
        app = tar.Application
        Dim s As Microsoft.Office.Interop.Excel.Shape
        ' The inverse test: every shape whose top-left cell lies outside tar is deleted.
        For Each s In tar.Worksheet.Shapes
            Dim r As Range = app.Intersect(tar, s.TopLeftCell)
            If r Is Nothing Then s.Delete()
        Next
    End Sub

    Shared Sub DeletePicNotInRange(ws As Worksheet, br As Integer, bc As Integer, er As Integer, ec As Integer)
        Dim s As Microsoft.Office.Interop.Excel.Shape
        ' Same as the Range overload, with the area given as inclusive row and column bounds:
        ' br..er and bc..ec.
        For Each s In ws.Shapes
            If s.TopLeftCell.Row >= br And s.TopLeftCell.Row <= er And s.TopLeftCell.Column >= bc And s.TopLeftCell.Column <= ec Then Continue For
            s.Delete()
        Next
    End Sub
    '*************************************************************************
    Shared Function InputBoxRange(curForm As Form, Optional Prompt As String = "", Optional Title As String = "", Optional DefaultTxt As String = "", Optional Type As Integer = 8) As Range
        ' The form is hidden while Excel's InputBox is open so the user can click on the sheet,
        ' and afterwards its earlier visibility is restored. Type 8 asks for a cell reference.
        On Error Resume Next
        Dim visb As Boolean
        If curForm Is Nothing = False Then
            visb = curForm.Visible
            curForm.Visible = False
        End If
        ' On Cancel, InputBox returns False instead of a Range. The failed assignment is skipped
        ' by Resume Next, so the caller gets Nothing.
        Dim Range As Range = GLB.xlApp.InputBox(Prompt, Title, DefaultTxt, , , , , Type)

        If curForm Is Nothing = False Then
            curForm.Visible = visb
        End If
        Return Range
    End Function

    Shared Function InputBoxRange(curForm As Form, KeepMinimizeForm As Boolean, Optional Prompt As String = "", Optional Title As String = "", Optional DefaultTxt As String = "") As Range
        On Error Resume Next
        ' Minimizes and hides the form while picking. The form is shown again in Normal state only
        ' when KeepMinimizeForm is False.
        If curForm Is Nothing = False Then
            curForm.WindowState = FormWindowState.Minimized
            curForm.Visible = False
        End If
        Dim Range As Range = GLB.xlApp.InputBox(Prompt, Title, DefaultTxt, , , , , 8)

        If curForm Is Nothing = False Then
            If KeepMinimizeForm = False Then
                curForm.Visible = True
                curForm.WindowState = FormWindowState.Normal
            End If
        End If
        Return Range
    End Function
    '*************************************************************************
    '-------------------判断目标位置在表外面(Paste命令执行判断)
    Shared Function RangeIsOut(tar As Range, rows As Integer, cols As Integer, Optional isTip As Boolean = True) As Boolean
        ' Tests whether a block of rows × cols pasted at tar would run past the sheet edge. The
        ' row test comes first, so at most one message is shown. On a 1048576-row sheet, row
        ' 1048570 with 10 rows reaches 1048579 and gives True.
        Dim curWs As Worksheet = tar.Worksheet
        Dim rMax, cMax As Integer
        rMax = curWs.Rows.Count
        cMax = curWs.Columns.Count
        If tar.Row + rows - 1 > rMax Then
            If isTip = True Then
                CommHelper.MSGTT("Out of row " + rMax.ToString, MsgBoxStyle.OkOnly, "Hint")
            End If
            Return True
        Else
            If tar.Column + cols - 1 > cMax Then
                If isTip = True Then
                    CommHelper.MSGTT("Out of column " + cMax.ToString, MsgBoxStyle.OkOnly, "Hint")
                End If
                Return True
            Else
                Return False
            End If
        End If
    End Function
    Shared Sub ToValue(tar As Range, ByRef newws As Worksheet, ByRef pivotws As Worksheet)
        Dim app As Excel.Application = tar.Application
        ' Keeps only the formula cells of tar. If there are none, nothing is changed.
        tar = RangeHelper.SpecialCells(tar, XlCellType.xlCellTypeFormulas)
        If tar Is Nothing Then Exit Sub

        Dim pivots As New Dictionary(Of String, String)
        ' Pivot tables that overlap the formula cells are moved off the sheet for the duration, so
        ' the value paste does not land on a pivot table area.
        Dim foundPivot As Boolean = HasPivot(tar, pivots)
        If foundPivot = True Then
            If pivotws Is Nothing Then
                ' The holding sheet for pivots is created after the last sheet, unless the caller
                ' passed one in.
                Dim wb As Microsoft.Office.Interop.Excel.Workbook = tar.Worksheet.Parent
                pivotws = wb.Worksheets.Add(, wb.Worksheets(wb.Worksheets.Count))
            End If
            Dim pt_r As Range = pivotws.Range("A1")
            ' The keys are copied into a list first, because the loop rewrites pivots(key) and
            ' would otherwise change the dictionary while enumerating it.
            For Each key As String In New List(Of String)(pivots.Keys)
                Dim pp As PivotTable = tar.Worksheet.PivotTables(key)
                Dim cols As Integer = pp.TableRange2.Columns.Count
                pivots(key) = pp.TableRange2.Cells(1, 1).Address
                ' Each moved pivot is placed at pt_r on the holding sheet, and its original corner
                ' address is recorded just before the move.
                pp.Location = pivotws.Name + "!" + pt_r.Address()
                ' The next pivot starts one empty column to the right of the previous pivot's
                ' width, so the moved pivots never overlap.
                pt_r = pt_r.Offset(0, cols + 1)
            Next
        End If
        Dim hasHideCells As Boolean = HasHiddenCells(tar)
        If hasHideCells = True Then
            '有隐藏单元格,新Sheet粘贴
            If newws Is Nothing Then
                Dim wb As Microsoft.Office.Interop.Excel.Workbook = tar.Worksheet.Parent
                ' The scratch sheet is added before tar's sheet. Its cells are cleared, because it
                ' may be one the caller passed in.
                newws = wb.Worksheets.Add(tar.Worksheet)
            End If
            newws.Cells.Clear()
            Dim newWsTar As Range = Nothing
            For Each r As Range In tar.Areas
                ' Each area is pasted as values onto the scratch sheet at the same address, after
                ' its first cell is given text format.
                newWsTar = newws.Range(r.Address()).Cells(1, 1)
                newWsTar.NumberFormat = "@"
                r.Copy()
                newWsTar.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)

            Next
            ' The values are then copied back area by area from the scratch sheet to the source
            ' addresses.
            newWsTar = newws.Range(tar.Address())
            For Each r As Range In newWsTar.Areas
                ' tar is reassigned to single cells here, but each stays on the source sheet, so
                ' tar.Worksheet later still names that sheet.
                tar = tar.Worksheet.Range(r.Address()).Cells(1, 1)
                r.Copy()
                tar.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)

            Next
            ' The scratch sheet is deleted after the copy back.
            newws.Delete()
        Else
            '没隐藏单元格，同列粘贴
            For Each r As Range In tar.Areas
                ' Without hidden cells, each area is copied and pasted as values onto itself.
                r.Copy()
                r.PasteSpecial(XlPasteType.xlPasteValues, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            Next
        End If
        ' Ends copy mode so the copied range is no longer marked and the clipboard link is dropped
        ' before the pivots move back.
        app.CutCopyMode = False
        If foundPivot = True Then
            For Each key As String In pivots.Keys
                Dim pp As PivotTable = pivotws.PivotTables(key)
                ' Each pivot goes back to the address recorded before the move, which is the
                ' top-left cell of its original location.
                pp.Location = tar.Worksheet.Name + "!" + pivots(key)
            Next
        End If
    End Sub
    Shared Function ReadRange(all As Range, lstws As List(Of Worksheet)) As Object(,)
        On Error Resume Next

        ' Reads the same address from each sheet in lstws and stacks the blocks vertically into
        ' one array. Only the first area is used, and an empty lstws gives Nothing.
        If all Is Nothing Then Return Nothing
        If all.Areas.Count > 1 Then all = all.Areas(1)
        Dim r = all.Rows.Count
        Dim c = all.Columns.Count

        Dim res(,) As Object = Nothing
        Dim baseres(,) As Object = Nothing
        For i = 0 To lstws.Count - 1
            all = lstws(i).Range(all.Address())
            Dim addrvv As New SingleAreaDatar()
            addrvv.Read(all, False)

            If Not res Is Nothing Then
                ' The earlier rows are cloned before the array is resized, because ReDim without
                ' Preserve discards the contents. They are then copied back as a flat block.
                baseres = res.Clone()
            End If
            ' Each sheet adds r rows; the upper bounds mean index 0 is an unused row and column.
            ReDim res((i + 1) * r, c)

            If Not baseres Is Nothing Then
                Array.Copy(baseres, 0, res, 0, baseres.Length)
            End If

            Dim newc As Integer
            ' If the read data holds exactly r*c elements, its row stride is c; otherwise it is
            ' taken as c + 1.
            newc = If(addrvv.data.Length = (r * c), c, c + 1)
            For row = 1 To r
                ' Array.Copy treats the 2-D array as one flat row-major sequence. Row "row" of
                ' sheet i goes to res row i*r+row from column 1; for example r=2, c=3, i=1, row=1
                ' gives the flat index 13, which is res(3, 1).
                Array.Copy(addrvv.data, (row - 1) * newc + 1, res, (i * r + row) * (c + 1) + 1, c)
            Next
        Next
        r = lstws.Count * r
        Return res
    End Function
End Class
End Namespace
