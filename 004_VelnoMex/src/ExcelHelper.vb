' Moves cell data between Excel ranges and 1-based two-dimensional arrays, and adds helpers for
' finding the part of a sheet that holds data, making sheet and file names, drawing borders and
' turning column numbers into letters. Ranges with several areas or hidden cells are read through
' ReadRange_Multi, which reads the bounding box and blanks the slots outside the areas; WriteRange
' and WriteRange_Multi write back only the cells that count. GetUsedRange trims UsedRange with
' worksheet searches plus GetRealRow and GetRealCol, and GetTarUsedRange trims a given range with
' the GetMin and GetMax row and column searches; all of these test blocks through isBlankRange.
' Every member is Shared, and the only outside state is GLB.xlApp, used by the overloads that take
' no Application.
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports System.Text

Namespace VelnoMex
''' <summary>
''' Stateless helper class; most members switch to On Error Resume Next, so a failing interop call
''' is skipped and the method falls through to its default result instead of throwing.
''' </summary>
Public Class ExcelHelper

    ''' <summary>
    ''' 把多区域的range内容写入数组 
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRange(xlApp As Excel.Application, rng As Excel.Range, ByRef data As Object(,)) As Boolean
        ' data always gets 1-based indexes. Hidden rows or columns come back as Nothing inside an
        ' array of the whole block instead of being dropped, as WriteRange expects. False is
        ' returned only when xlApp or rng is Nothing.
        If xlApp Is Nothing Then Return False
        ' A Nothing range gives False and leaves data as it was.
        If rng Is Nothing Then Return False
        ' ReDim data(1, 1) makes indexes 0 to 1 in each dimension; only (1, 1) is filled, so
        ' callers can index the same way as the 1-based array that a multi-cell Value returns.
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).value
        ElseIf rng.Cells.Count > 1 Then
            '判断是隐藏单元格的
            If RangeHelper.HasHiddenCells(xlApp, rng) Then
                ' SpecialCells gives the visible cells as a range that may have several areas, for
                ' example A1:A2 and A5:A9 when rows 3 and 4 are hidden.
                Dim x As Excel.Range = rng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                Dim v As Object(,) = Nothing
                Dim box As Excel.Range = ReadRange_Multi(xlApp, x, v)
                ' The visible cells' box starts at the first visible cell, so it is placed at its
                ' offset inside the block.
                ReDim data(rng.Rows.Count, rng.Columns.Count)
                ' v is 1-based because ReadRange_Multi fills it from a Value read or from the (1,
                ' 1) slot.
                For i As Integer = 1 To UBound(v, 1)
                    For j As Integer = 1 To UBound(v, 2)
                        data(i + box.Row - rng.Row, j + box.Column - rng.Column) = v(i, j)
                    Next
                Next
            Else
                ' With no hidden cells, the whole block is read in one interop call.
                data = rng.Value
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the bounding box of all areas and fills data with that box's values, with every slot
    ''' outside an area set to Nothing. Example: areas A1:B2 and D4 give the box A1:D4, a 4 by 4
    ''' array in which only the five area cells keep values. On a Nothing argument it returns rng
    ''' and leaves data untouched; for a single cell it returns that cell.
    ''' </summary>
    Public Shared Function ReadRange_Multi(xlApp As Excel.Application, rng As Excel.Range, ByRef data As Object(,)) As Excel.Range
        If xlApp Is Nothing Then Return rng
        If rng Is Nothing Then Return rng

        ' The bounds start at the first area's corner and grow in the loop below to take in every
        ' area.
        Dim minRow As Integer = rng.Row
        Dim minCol As Integer = rng.Column
        Dim maxRow As Integer = rng.Row
        Dim maxCol As Integer = rng.Column
        Dim tRange As Excel.Range = rng

        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            data(1, 1) = rng.Cells(1, 1).value
        ElseIf rng.Cells.Count > 1 Then
            Dim i, j, k, cntRow, cntCol As Integer
            Dim aCnt As Integer = rng.Areas.Count
            Dim tmpRng As Excel.Range
            For i = 1 To aCnt
                tmpRng = rng.Areas(i)
                If tmpRng.Row < minRow Then
                    minRow = tmpRng.Row
                End If
                If tmpRng.Column < minCol Then
                    minCol = tmpRng.Column
                End If
                ' The last row of an area is its first row plus its row count minus one, so an
                ' area starting at row 3 with 4 rows ends at row 6.
                If tmpRng.Row + tmpRng.Rows.Count - 1 > maxRow Then
                    maxRow = tmpRng.Row + tmpRng.Rows.Count - 1
                End If
                If tmpRng.Column + tmpRng.Columns.Count - 1 > maxCol Then
                    maxCol = tmpRng.Column + tmpRng.Columns.Count - 1
                End If
            Next

            'rng 起始位置是不是缩回来了
            tRange = rng.Worksheet.Range(rng.Worksheet.Cells(minRow, minCol), rng.Worksheet.Cells(maxRow, maxCol))

            ' A single interop read of the whole box; the mask below then clears the gaps between
            ' areas.
            data = tRange.Value
            '创建一个boolean数组 分析有效的单元格位置   
            Dim boolArr(0, 0) As Boolean
            ' The mask has the same upper bounds as data, so mask (i, j) and data (i, j) describe
            ' the same cell.
            ReDim boolArr(UBound(data, 1), UBound(data, 2))  '分配内存

            Dim iRow As Integer
            Dim iCol As Integer
            ' The loop starts at 1 because index 0 is never used in these 1-based arrays.
            For iRow = 1 To UBound(boolArr, 1)
                For iCol = 1 To UBound(boolArr, 2)
                    boolArr(iRow, iCol) = False
                Next
            Next
            Dim startRow As Integer = 1
            Dim endRow As Integer = 1
            Dim startCol As Integer = 1
            Dim endCol As Integer = 1

            For i = 1 To rng.Areas.Count

                ' Area positions are turned into box-relative indexes: an area at row 7 in a box
                ' starting at row 5 starts at mask row 3.
                startRow = rng.Areas(i).Row - minRow + 1
                endRow = startRow + rng.Areas(i).Rows.Count - 1

                startCol = rng.Areas(i).Column - minCol + 1
                endCol = startCol + rng.Areas(i).Columns.Count - 1
                For cntRow = startRow To endRow
                    For cntCol = startCol To endCol
                        boolArr(cntRow, cntCol) = True
                    Next
                Next
            Next

            ' Any slot not marked by some area is cleared, so values from cells between the areas
            ' never reach the caller.
            For i = 1 To UBound(data, 1)
                For j = 1 To UBound(data, 2)
                    If Not boolArr(i, j) Then
                        data(i, j) = Nothing
                    End If
                Next
            Next
        End If
        Return tRange
    End Function

    ''' <summary>
    ''' 把二维数组的内容写入range, rows和cols为目标范围的行数与列数
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="data"></param>
    ''' <param name="rows"></param>
    ''' <param name="cols"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteRange(xlApp As Excel.Application, tar As Excel.Range, ByRef data As Object(,), rows As Int64, cols As Int64) As Boolean
        ' False means nothing was written; True is returned for all other inputs, even when rows
        ' times cols is zero or less and no cell is touched.
        If xlApp Is Nothing Then Return False
        If tar Is Nothing Or data Is Nothing Then Return False
        ' The product decides the mode: exactly one cell writes data(1, 1) alone, and a larger
        ' block writes the array.
        If rows * cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then
                tar.Cells(1, 1).value = data(1, 1)
            End If
        ElseIf rows * cols > 1 Then
            ' The target becomes rows by cols cells from its top-left cell, so a one-cell tar is
            ' enough to give the anchor.
            tar = tar.Cells(1, 1).Resize(rows, cols)
            '判断是隐藏单元格的
            If RangeHelper.HasHiddenCells(xlApp, tar) Then
                ' Each visible cell takes the array slot at its offset from the block's top-left,
                ' so data must span the whole block; slots under hidden rows or columns are read
                ' past and never written.
                Dim x As Excel.Range = tar.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                For Each c As Excel.Range In x.Cells
                    c.Value = data(c.Row - tar.Row + 1, c.Column - tar.Column + 1)
                Next
            Else
                ' With nothing hidden, the array is assigned in one call.
                tar.Value = data
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' 把二维数组的内容写入range 
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteRange_Multi(xlApp As Excel.Application, rng As Excel.Range, ByRef data As Object(,)) As Excel.Range
        ' Writes data back into a multi-area range cell by cell, using the same bounding box as
        ' ReadRange_Multi, and returns that box. Example: areas A1:A2 and C1 give the box A1:C2,
        ' and only data(1, 1), data(2, 1) and data(1, 3) are written.
        If xlApp Is Nothing Then Return rng
        If rng Is Nothing Then Return rng

        Dim minRow As Integer = rng.Row
        Dim minCol As Integer = rng.Column
        Dim maxRow As Integer = rng.Row
        Dim maxCol As Integer = rng.Column
        Dim tRange As Excel.Range = rng

        ' A one-cell range takes data(1, 1), so data must have index 1 in both dimensions.
        If rng.Cells.Count = 1 Then
            rng.Cells(1, 1).value = data(1, 1)
        ElseIf rng.Cells.Count > 1 Then
            Dim i, j, k, cntRow, cntCol As Integer
            Dim aCnt As Integer = rng.Areas.Count
            Dim tmpRng As Excel.Range
            For i = 1 To aCnt
                tmpRng = rng.Areas(i)
                If tmpRng.Row < minRow Then
                    minRow = tmpRng.Row
                End If
                If tmpRng.Column < minCol Then
                    minCol = tmpRng.Column
                End If
                If tmpRng.Row + tmpRng.Rows.Count - 1 > maxRow Then
                    maxRow = tmpRng.Row + tmpRng.Rows.Count - 1
                End If
                If tmpRng.Column + tmpRng.Columns.Count - 1 > maxCol Then
                    maxCol = tmpRng.Column + tmpRng.Columns.Count - 1
                End If
            Next

            'rng 起始位置是不是缩回来了
            tRange = rng.Worksheet.Range(rng.Worksheet.Cells(minRow, minCol), rng.Worksheet.Cells(maxRow, maxCol))

            '创建一个boolean数组 分析有效的单元格位置   
            Dim boolArr(0, 0) As Boolean
            ' The mask is sized from data, not from the box, so data must be at least as large as
            ' the box for every area cell to be marked.
            ReDim boolArr(UBound(data, 1), UBound(data, 2))  '分配内存

            Dim iRow As Integer
            Dim iCol As Integer
            For iRow = 1 To UBound(boolArr, 1)
                For iCol = 1 To UBound(boolArr, 2)
                    boolArr(iRow, iCol) = False
                Next
            Next
            Dim startRow As Integer = 1
            Dim endRow As Integer = 1
            Dim startCol As Integer = 1
            Dim endCol As Integer = 1

            ' Area positions become box-relative indexes, matching the indexes used by
            ' ReadRange_Multi.
            For i = 1 To rng.Areas.Count

                startRow = rng.Areas(i).Row - minRow + 1
                endRow = startRow + rng.Areas(i).Rows.Count - 1

                startCol = rng.Areas(i).Column - minCol + 1
                endCol = startCol + rng.Areas(i).Columns.Count - 1
                For cntRow = startRow To endRow
                    For cntCol = startCol To endCol
                        boolArr(cntRow, cntCol) = True
                    Next
                Next
            Next


            ' Only marked slots are written, so cells between the areas keep their current
            ' contents.
            For i = 1 To UBound(data, 1)
                For j = 1 To UBound(data, 2)
                    If boolArr(i, j) Then
                        tRange.Cells(i, j).value = data(i, j)
                    End If
                Next
            Next

        End If
        Return tRange
    End Function
    ''' <summary>
    ''' 把range内容作为二维数组读入data
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRange2(rng As Excel.Range, ByRef data As Object(,)) As Boolean
        ' Unlike ReadRange, this version has no hidden-cell handling and reads the block as it is.
        If rng Is Nothing Then Return False
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            ' Value2 gives dates and currency as plain numbers rather than Date and Decimal
            ' values.
            data(1, 1) = rng.Cells(1, 1).Value2
        ElseIf rng.Cells.Count > 1 Then
            'Error  Type mismatch: 'Value2'" 合并单元格  多半处理
            data = rng.Value2
        End If
        Return True
    End Function
    ''' <summary>
    ''' 把range内容作为二维数组读入data
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadRangeFormula(rng As Excel.Range, ByRef data As Object(,)) As Boolean
        ' Same shape rules as ReadRange2, but each slot holds the cell's formula text; a constant
        ' comes back as its text.
        If rng Is Nothing Then Return False
        If rng.Cells.Count = 1 Then
            ReDim data(1, 1)
            ' The single cell is placed at (1, 1) in a 0 to 1 array, as in ReadRange.
            data(1, 1) = rng.Cells(1, 1).Formula
        ElseIf rng.Cells.Count > 1 Then
            data = rng.Formula
        End If
        Return True
    End Function
    ''' <summary>
    ''' 把二维数组的内容写入range, rows和cols为目标范围的行数与列数
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="data"></param>
    ''' <param name="rows"></param>
    ''' <param name="cols"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteRangeFormula(tar As Excel.Range, ByRef data As Object(,), rows As Int64, cols As Int64) As Boolean
        ' Unlike WriteRange, hidden cells are not skipped; the whole rows by cols block from tar's
        ' top-left receives the formulas.
        If tar Is Nothing Or data Is Nothing Then Return False
        If rows * cols = 1 Then
            If UBound(data, 1) >= 1 And UBound(data, 2) >= 1 Then
                tar.Cells(1, 1).Formula = data(1, 1)
            End If
        ElseIf rows * cols > 1 Then
            ' Assigning an array to Formula sets each cell from the matching slot.
            tar.Cells(1, 1).Resize(rows, cols).Formula = data
        End If
        Return True
    End Function

    ''' <summary>
    ''' A Nothing argument counts as too many, so callers skip objects that are not ranges;
    ''' otherwise the limit is a cell count of 65530 or more.
    ''' </summary>
    Public Shared Function IsTooManyCells(ByVal r As Excel.Range) As Boolean
        On Error Resume Next
        If r Is Nothing Then Return True        '应对不能转换成range对象的非Excel对象
        If Not r.Cells.Count < 65530 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' 获取应用程序的有效选择 如果Selection不是有效range就返回Nothing
    ''' </summary>
    ''' <param name="xlApp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetSelectionValid(xlApp As Excel.Application) As Excel.Range
        ' Selection can be a shape or chart; assigning it to a Range variable then fails and,
        ' under Resume Next, rng stays Nothing.
        On Error Resume Next
        If xlApp Is Nothing Then Return Nothing
        Dim rng As Excel.Range = xlApp.Selection
        If rng Is Nothing Then Return Nothing
        Dim ws As Excel.Worksheet = rng.Worksheet
        ' Clipping to UsedRange turns a full-column selection into just its used part: selecting
        ' column A on a sheet used in A1:C10 gives A1:A10; with no overlap Intersect gives
        ' Nothing.
        rng = xlApp.Intersect(ws.UsedRange, rng)
        If rng Is Nothing Then Return Nothing
        Return rng
    End Function

    ' 001 calls these without the Application; it is GLB.xlApp.
    Public Shared Function GetSelectionValid() As Excel.Range
        Return GetSelectionValid(GLB.xlApp)
    End Function

    ''' <summary>
    ''' Same as the three-argument ReadRange, with GLB.xlApp as the Application.
    ''' </summary>
    Public Shared Function ReadRange(rng As Excel.Range, ByRef data As Object(,)) As Boolean
        Return ReadRange(GLB.xlApp, rng, data)
    End Function

    ''' <summary>
    ''' Same as the five-argument WriteRange, with GLB.xlApp as the Application.
    ''' </summary>
    Public Shared Function WriteRange(tar As Excel.Range, ByRef data As Object(,), rows As Int64, cols As Int64) As Boolean
        Return WriteRange(GLB.xlApp, tar, data, rows, cols)
    End Function

    ''' <summary>
    ''' Only the first area is used; A1:C5 gives A2:C5, and a one-row range gives Nothing.
    ''' </summary>
    Public Shared Function GetWithoutFirstRow(rng As Excel.Range) As Excel.Range
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Rows.Count = 1 Then Return Nothing
        Return rng.Worksheet.Range(rng.Cells(2, 1), rng.Cells(rng.Rows.Count, rng.Columns.Count))
    End Function

    ''' <summary>
    ''' 将序号转换成列号(编号) 1->A
    ''' </summary>
    ''' <param name="iCol"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertToLetter(ByVal iCol As Integer) As String
        On Error Resume Next
        Dim iAlpha As Integer
        Dim iRemainder As Integer
        Dim sCol As String
        ' Example: 28 gives iAlpha = Ceiling(28 / 26) - 1 = 1 and iRemainder = 2, so the result is
        ' "AB"; 26 gives iAlpha 0 and iRemainder 26, so "Z". Letters come from adding 64 to a
        ' value from 1 to 26.
        iAlpha = CInt(Math.Ceiling(iCol / 26) - 1)
        iRemainder = iCol - (iAlpha * 26)
        sCol = ""
        If iAlpha > 0 Then
            sCol = Chr(iAlpha + 64)
        End If
        If iRemainder > 0 Then
            sCol = sCol + Chr(iRemainder + 64)
        End If

        Return sCol
    End Function
    ''' <summary>
    ''' 获取单元格的列字母 不带$行数字
    ''' </summary>
    ''' <param name="r"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRangeColStr(ByVal r As Excel.Range) As String
        ' Errors and a Nothing range give an empty string.
        On Error Resume Next
        Dim val As String = ""
        If r Is Nothing Then Return val

        ' A relative address has no row or column markers; for a block such as B3:D5 the result is
        ' "B3:D5" and, after the digits are removed below, "B:D".
        val = r.Address(False, False).ToString.Replace("$", "")
        ' Stripping digits leaves only column letters, so B12 becomes "B".
        val = System.Text.RegularExpressions.Regex.Replace(val, "[0-9]+", "")

        Return val
    End Function


    ''' <summary>
    ''' 将A1转换成$A$1
    ''' </summary>
    ''' <param name="cellAddr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ToCellAddrAbsolute(ByVal cellAddr As String) As String
        On Error Resume Next
        '获取列
        Dim ret As String = ""
        If cellAddr Is Nothing Then Return ""
        If cellAddr = "" Then Return ""
        ' Letters and digits are collected separately and then joined, so "b12" gives "$b$12" with
        ' the case kept; the input is taken as one cell address.
        cellAddr = cellAddr.Replace("$", "")
        Dim rowStrNum As String = System.Text.RegularExpressions.Regex.Replace(cellAddr, "[^0-9]+", "")
        Dim colStr As String = System.Text.RegularExpressions.Regex.Replace(cellAddr, "[^a-zA-Z]+", "")

        ret = "$" & colStr & "$" & rowStrNum
        Return ret
    End Function

    ''' <summary>
    ''' 获取空白区域第一行 格式：$A$1
    ''' </summary>
    ''' <param name="startCell"></param>
    ''' <param name="cols"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLastBlankRow(startCell As Excel.Range, cols As Integer, ByRef r As Excel.Range) As Boolean
        ' r receives the first empty cell below the data of the given columns, in startCell's
        ' column; the Boolean tells whether r was set.
        On Error Resume Next
        If startCell Is Nothing Then Return False
        ' Zero columns passes this check; the loop then does nothing and r ends at startCell's
        ' row.
        If cols < 0 Then Return False
        Dim iMaxRows As Long = startCell.Worksheet.Rows.Count
        ' The checked columns must fit on the sheet; startCell in column C with cols = 3 checks C,
        ' D and E.
        If startCell.Column + cols - 1 > startCell.Worksheet.Columns.Count Then
            Return False
        End If
        r = Nothing
        Dim i As Long
        Dim lngTemp As Long
        Dim iMaxAllCols As Long = 1
        For i = 1 To cols
            ' End(xlUp) from the sheet's last row stops at the lowest non-empty cell of the
            ' column, and one is added to get the row below it. Example: last data in A8 and B12
            ' gives 9 and 13, so the maximum, 13, is kept.
            lngTemp = startCell.Worksheet.Cells(iMaxRows, startCell.Column + i - 1).End(Excel.XlDirection.xlUp).Row + 1
            If lngTemp > iMaxAllCols Then iMaxAllCols = lngTemp
        Next
        ' The result is never above startCell, so a sheet with data only above startCell still
        ' gives startCell's row.
        If iMaxAllCols < startCell.Row Then
            iMaxAllCols = startCell.Row
        End If
        r = startCell.Worksheet.Cells(iMaxAllCols, startCell.Column)


        GetLastBlankRow = True
    End Function

    ''' <summary>
    ''' 获取目标工作表
    ''' </summary>
    ''' <param name="xlApp"></param>
    ''' <param name="wbName"></param>
    ''' <param name="wsName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTargetWs(xlApp As Excel.Application, wbName As String, wsName As String) As Excel.Worksheet
        ' Any error jumps to err and returns Nothing.
        On Error GoTo err
        Dim wb_cur As Excel.Workbook = Nothing
        Dim ws_cur As Excel.Worksheet = Nothing
        Dim _tmpWb As Object
        Dim _tmpWs As Object
        Dim isFind As Boolean = False
        ' Workbooks are matched on Name, which has no folder path.
        For Each _tmpWb In xlApp.Workbooks
            If _tmpWb.name = wbName Then
                wb_cur = _tmpWb
                isFind = True
                Exit For
            End If
        Next
        ' A workbook that is not found falls through to err, so the result is Nothing in that case
        ' too.
        If Not isFind Then

        Else
            isFind = False
            ' Only after the workbook is found are its worksheets searched, and a missing sheet
            ' also ends at err.
            For Each _tmpWs In wb_cur.Worksheets
                If _tmpWs.name = wsName Then
                    ws_cur = _tmpWs
                    isFind = True
                    Exit For
                End If
            Next
            If Not isFind Then
                GoTo err
            Else
                Return ws_cur
            End If
        End If
err:
        Return Nothing
    End Function

    ''' <summary>
    ''' 通过名字name获取工作表 wb是参数 不是ActiveWorkbook
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <param name="wsName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTargetWsName(wb As Excel.Workbook, wsName As String) As Excel.Worksheet
        ' Searches the given workbook only; when no name matches, or wb is Nothing, the result is
        ' Nothing.
        On Error Resume Next
        Dim ws As Excel.Worksheet
        For Each ws In wb.Worksheets
            If ws.Name = wsName Then
                Return ws
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 通过wbname获取工作簿
    ''' </summary>
    ''' <param name="xlApp"></param>
    ''' <param name="wbName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTargetWbName(xlApp As Excel.Application, wbName As String) As Excel.Workbook
        ' Returns the first open workbook whose Name equals wbName, or Nothing.
        On Error Resume Next
        If xlApp Is Nothing Then Return Nothing
        Dim wb As Excel.Workbook
        For Each wb In xlApp.Workbooks
            If wb.Name = wbName Then
                Return wb
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' 通过wbname获取工作簿全名
    ''' </summary>
    ''' <param name="xlApp"></param>
    ''' <param name="wbFullName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTargetWbFullName(xlApp As Excel.Application, wbFullName As String) As Excel.Workbook
        On Error Resume Next
        If xlApp Is Nothing Then Return Nothing
        Dim wb As Excel.Workbook
        For Each wb In xlApp.Workbooks
            ' FullName includes the folder path, so two open files with the same name in different
            ' folders can be told apart.
            If wb.FullName = wbFullName Then
                Return wb
            End If
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' 转成合法文件名
    ''' </summary>
    ''' <param name="fn"></param>
    ''' <param name="replaceString"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetLegalFileName(fn As String, Optional replaceString As String = "") As String
        On Error Resume Next
        Dim val As String = fn
        ' Each character that Path.GetInvalidFileNameChars lists is replaced by replaceString; the
        ' default empty string removes them, so "a:b" becomes "ab".
        For Each c In Path.GetInvalidFileNameChars()
            val = val.Replace(c, replaceString)
        Next
        Return val
    End Function

    ''' <summary>
    ''' 复制行高   2016-8-12 
    ''' </summary>
    ''' <param name="org"></param>
    ''' <param name="tarCell"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CopyRowHeight(org As Excel.Range, tarCell As Excel.Range) As Boolean
        ' tarCell only gives the top-left corner; the target is sized to org, and the heights are
        ' copied to the whole sheet rows.
        On Error Resume Next

        Dim t As Excel.Range = tarCell.Resize(org.Rows.Count, org.Columns.Count)
        Dim i As Integer
        ' Row i of the target takes the height of row i of org; under Resume Next the result is
        ' True even when a step fails.
        For i = 1 To org.Rows.Count
            t.Rows(i).EntireRow.RowHeight = org.Rows(i).EntireRow.RowHeight
        Next
        Return True
    End Function

    ''' <summary>
    ''' 复制列宽   2016-8-12 
    ''' </summary>
    ''' <param name="org"></param>
    ''' <param name="tarCell"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function CopyColWidth(org As Excel.Range, tarCell As Excel.Range) As Boolean
        ' Like CopyRowHeight but for whole-column widths, matched column by column from tarCell.
        On Error Resume Next
        Dim t As Excel.Range = tarCell.Resize(org.Rows.Count, org.Columns.Count)
        Dim i As Integer
        For i = 1 To org.Columns.Count
            t.Columns(i).EntireColumn.ColumnWidth = org.Columns(i).EntireColumn.ColumnWidth
        Next
        Return True
    End Function

    ''' <summary>
    ''' Excel是否有安装
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function isExcelInstalled() As Boolean
        ' True when the Excel.Application ProgID is registered on this machine; no instance is
        ' started.
        Return Not Type.GetTypeFromProgID("Excel.Application") Is Nothing
    End Function

    ''' <summary>
    ''' 通过获取注册表内容获取版本 不推荐 程序员书上代码是不准确的
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExcelVersion_ByRegister2() As Double
        ' Every error is skipped, so a missing key or value leaves the result at 0.
        On Error Resume Next

        'Microsoft Office各版本注册表记录的版本号分别为：
        '(1)Office 97：8.0
        '(2)Office 2000：9.0
        '(3)Office XP(2002)：10.0
        '(4)Office 2003：  11.0
        '(5)Office 2007：  12.0
        '(6)Office 2010：  14.0
        '(7)Office 2013: 15.0

        Dim versions(3) As String
        ' Checked from lowest to highest, so a later match overwrites an earlier one and the
        ' highest version found wins.
        versions(0) = "11.0"  '2003
        versions(1) = "12.0"  '2007
        versions(2) = "14.0"  '2010
        versions(3) = "15.0"  '2013

        Dim Path As String
        Dim i As Integer
        Dim KeyOfe As Microsoft.Win32.RegistryKey
        Dim KeyOfLM As Microsoft.Win32.RegistryKey
        Dim installedVersion As Double = 0

        ' Only the local-machine hive is read.
        KeyOfLM = Microsoft.Win32.Registry.LocalMachine

        For i = 0 To UBound(versions)
            KeyOfe = KeyOfLM.OpenSubKey("SOFTWARE\\Microsoft\\Office\\" & versions(i) & "\\Excel\\InstallRoot\\")
            If Not KeyOfe Is Nothing Then
                Path = KeyOfe.GetValue("Path").ToString
                ' A version counts only when the key exists and Excel.exe is found in the folder
                ' that the Path value names.
                If File.Exists(Path & "Excel.exe") Then
                    installedVersion = Convert.ToDouble(versions(i))
                End If
            End If
        Next
        Return installedVersion
    End Function

    ''' <summary>
    '''  通过application获取版本
    ''' </summary>
    ''' <param name="xlApp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetExcelVersion_ByApp(xlApp As Excel.Application) As Double
        ' Returns 0 when there is no Application or when Version cannot be parsed.
        If xlApp Is Nothing Then Return 0

        Dim appVersion As Double = 0
        Try
            ' The invariant culture reads the point in a string such as "12.0" as a decimal
            ' separator whatever the user's locale.
            appVersion = Convert.ToDouble(xlApp.Version, System.Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
            appVersion = 0
        End Try
        Return appVersion
    End Function


    ''' <summary>
    ''' 是不是excel文件
    ''' </summary>
    ''' <param name="filePath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsExcelFile(filePath As String) As Boolean
        ' Only the extension is checked, in lower case, against four Excel extensions; a Nothing
        ' path gives False.
        On Error Resume Next
        If filePath Is Nothing Then Return False
        Dim extName As String = Path.GetExtension(filePath).ToLower
        If extName = ".xls" Or extName = ".xlsx" Or extName = ".xlsm" Or extName = ".xlsb" Then
            Return True
        End If
        Return False
    End Function


    ''' <summary>
    ''' The default draws thin automatic-colour lines on every border of r, inner lines included;
    ''' isOutterBorder True draws only the four outer edges.
    ''' </summary>
    Public Shared Sub SetBorder(r As Excel.Range, Optional isOutterBorder As Boolean = False)
        On Error Resume Next
        ' The four edges below take the same settings, so inner lines keep what they had.
        If isOutterBorder = False Then
            With r.Borders
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = Excel.XlBorderWeight.xlThin
            End With
        Else
            With r.Borders(Excel.XlBordersIndex.xlEdgeTop)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With r.Borders(Excel.XlBordersIndex.xlEdgeBottom)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With r.Borders(Excel.XlBordersIndex.xlEdgeLeft)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = Excel.XlBorderWeight.xlThin
            End With
            With r.Borders(Excel.XlBordersIndex.xlEdgeRight)
                .LineStyle = Excel.XlLineStyle.xlContinuous
                .ColorIndex = Excel.XlColorIndex.xlColorIndexAutomatic
                .Weight = Excel.XlBorderWeight.xlThin
            End With
        End If
    End Sub

    ''' <summary>
    ''' Clears both diagonals, the four edges and the inner vertical and horizontal lines of r.
    ''' </summary>
    Public Shared Sub ClearAllBorder(r As Excel.Range)
        On Error Resume Next
        r.Borders(Excel.XlBordersIndex.xlDiagonalDown).LineStyle = Excel.XlLineStyle.xlLineStyleNone
        r.Borders(Excel.XlBordersIndex.xlDiagonalUp).LineStyle = Excel.XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeLeft).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeTop).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeBottom).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlEdgeRight).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlInsideVertical).LineStyle = XlLineStyle.xlLineStyleNone
        r.Borders(XlBordersIndex.xlInsideHorizontal).LineStyle = XlLineStyle.xlLineStyleNone
    End Sub

    ''' <summary>
    ''' 获取工作表有效区域
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <param name="isRealDataArea"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetUsedRange(ws As Excel.Worksheet, Optional isRealDataArea As Boolean = False) As Excel.Range
        ' With the default False the result is UsedRange as Excel reports it, which can include
        ' formatted cells that are empty.
        Dim tRange As Excel.Range = ws.UsedRange
        If isRealDataArea = False Then
            Return tRange
        End If
        If tRange Is Nothing Then
            Return Nothing
        End If
        ' A one-cell UsedRange is returned as it is.
        If tRange.Rows.Count = 1 And tRange.Columns.Count = 1 Then
            Return tRange
        End If
        Dim firstRange As Excel.Range = Nothing
        ' Searching backwards by columns from A1 wraps to the last non-empty column, so this
        ' result gives the last data column.
        firstRange = ws.Cells.Find(What:="*", After:=ws.Cells(1, 1), LookAt:=Excel.XlLookAt.xlPart,
                               LookIn:=Excel.XlFindLookIn.xlFormulas, SearchOrder:=Excel.XlSearchOrder.xlByColumns,
                               SearchDirection:=Excel.XlSearchDirection.xlPrevious, MatchCase:=False)

        Dim lastRange As Excel.Range = Nothing
        ' Searching backwards by rows gives the last non-empty row; both searches use formulas, so
        ' a formula that returns an empty string still counts.
        lastRange = ws.Cells.Find(What:="*", After:=ws.Cells(1, 1), LookAt:=XlLookAt.xlPart,
                                  LookIn:=XlFindLookIn.xlFormulas, SearchOrder:=XlSearchOrder.xlByRows,
                                  SearchDirection:=XlSearchDirection.xlPrevious, MatchCase:=False)
        ws.Cells.Find(What:="", After:=System.Reflection.Missing.Value, LookAt:=System.Reflection.Missing.Value,
                      LookIn:=System.Reflection.Missing.Value, SearchOrder:=System.Reflection.Missing.Value,
                      SearchDirection:=XlSearchDirection.xlNext, MatchCase:=System.Reflection.Missing.Value,
                      MatchByte:=System.Reflection.Missing.Value, SearchFormat:=System.Reflection.Missing.Value)
        '如果区域有最后一行 但是最后一行是空白的  NEXT 即可 2016-8-17 发现实际区域不是usedrange的情况 不过出现频率不是很高 暂时处理这样

        If firstRange Is Nothing Or lastRange Is Nothing Then
            ' No match in either search means no cell has contents, and A1 is returned.
            Return ws.Cells(1, 1)
        End If
        ' lastDataRow comes from the by-rows search and lastDataColumn from the by-columns search,
        ' so they can belong to different cells.
        Dim lastDataRow As Integer = lastRange.Row
        Dim lastDataColumn As Integer = firstRange.Column

        ' startRow and startCol hold the top-left corner of UsedRange. The result always keeps that
        ' corner; only the bottom-right end is trimmed.
        Dim startRow As Integer = tRange.Cells(1, 1).Row
        Dim startCol As Integer = tRange.Cells(1, 1).Column
        Dim endRowNew As Integer = tRange.Row + tRange.Rows.Count - 1
        Dim endColumnNew As Integer = tRange.Column + tRange.Columns.Count - 1
        ' When UsedRange already ends at the last data row and column, that corner is used, unless
        ' it lies above or left of UsedRange's start.
        If endRowNew = lastDataRow And endColumnNew = lastDataColumn Then
            If lastDataRow >= startRow And lastDataColumn >= startCol Then
                Return ws.Range(ws.Cells(startRow, startCol), ws.Cells(lastDataRow, lastDataColumn))
            Else
                Return tRange
            End If
        Else
            Dim newEndRow As Integer = 0
            Dim newEndCol As Integer = 0
            ' Otherwise the bottom and right ends are tested again: rows and columns past the data
            ' end that hold a merged cell still count.
            newEndRow = GetRealRow(ws, lastDataRow, endRowNew)
            newEndCol = GetRealCol(ws, lastDataColumn, endColumnNew)
            Return ws.Range(ws.Cells(startRow, startCol), ws.Cells(newEndRow, newEndCol))
        End If

    End Function
    ''' <summary>
    ''' 获取真正的最后一行
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <param name="maxRow"></param>
    ''' <param name="umaxRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetRealRow(ws As Excel.Worksheet, maxRow As Integer, umaxRow As Integer) As Integer
        On Error Resume Next
        ' maxRow is the last row with content and umaxRow is UsedRange's last row; when UsedRange
        ' ends at or before maxRow, maxRow is the answer.
        If umaxRow <= maxRow Then
            Return maxRow
        End If
        Dim retRow As Integer = umaxRow

        ' One blank test on all rows below maxRow ends the search early when they are empty.
        Dim tRange As Excel.Range = ws.Range(ws.Rows(maxRow + 1), ws.Rows(umaxRow))
        If isBlankRange(tRange) Then
            Return maxRow
        Else


            Dim start As Integer = maxRow + 1
            Dim [end] As Integer = umaxRow

            ' Binary search keeps a non-blank row inside start..end: if middle..end is blank the
            ' end moves above middle, otherwise start moves to middle. Example: maxRow 10, umaxRow
            ' 20, last non-blank row 17: middle 15 gives start 15, middle 17 gives start 17,
            ' middle 18 gives end 17, and the loop stops at 17.
            Do While [start] < [end]
                If [start] + 1 >= [end] Then
                    Exit Do
                End If
                Dim middle As Integer = CInt(Math.Floor(([end] + [start]) / 2))
                If middle < [start] Or middle > [end] Then
                    Exit Do
                End If
                tRange = ws.Range(ws.Rows(middle), ws.Rows([end]))
                If ExcelHelper.isBlankRange(tRange) Then
                    [end] = middle - 1
                Else
                    [start] = middle
                End If
            Loop

            ' Two or more candidates remain here; scanning from the bottom returns the lowest
            ' non-blank row among them.
            If [start] < [end] Then
                For i As Integer = [end] To [start] Step -1
                    If Not ExcelHelper.isBlankRange(ws.Rows(i)) Then
                        Return i    '返回行号
                    End If
                Next
                retRow = [start] - 1
            Else
                retRow = [end]
            End If
        End If

        ' The result is kept between maxRow and umaxRow.
        If retRow < maxRow Then
            retRow = maxRow
        End If
        If retRow > umaxRow Then
            retRow = umaxRow
        End If
        Return retRow
    End Function


    ''' <summary>
    ''' Same search as GetRealRow on columns: maxCol is the last column with content and umaxCol is
    ''' UsedRange's last column, and the result stays between them.
    ''' </summary>
    Private Shared Function GetRealCol(ws As Excel.Worksheet, maxCol As Integer, umaxCol As Integer) As Integer
        On Error Resume Next
        If umaxCol <= maxCol Then
            Return maxCol
        End If
        Dim retCol As Integer = umaxCol '返回最终的值
        Dim tRange As Excel.Range = ws.Range(ws.Columns(maxCol + 1), ws.Columns(umaxCol))
        If isBlankRange(tRange) Then
            Return maxCol
        Else
            Dim start As Integer = maxCol + 1
            Dim [end] As Integer = umaxCol

            ' Keeps a non-blank column inside start..end by blank tests on middle..end, then scans
            ' the last few from the right.
            Do While [start] < [end]
                If [start] + 1 >= [end] Then
                    Exit Do
                End If

                Dim middle As Integer = CInt(Math.Floor(([end] + [start]) / 2))
                If middle < [start] Or middle > [end] Then
                    Exit Do
                End If
                tRange = ws.Range(ws.Columns(middle), ws.Columns([end]))
                If isBlankRange(tRange) Then
                    [end] = middle - 1
                Else
                    [start] = middle
                End If
            Loop

            If [start] < [end] Then
                For i As Integer = [end] To [start] Step -1
                    If Not isBlankRange(ws.Columns(i)) Then
                        Return i    '返回列号
                    End If
                Next
                retCol = [start] - 1
            Else
                retCol = [end]
            End If

        End If
        If retCol < maxCol Then
            retCol = maxCol
        End If
        If retCol > umaxCol Then
            retCol = umaxCol
        End If
        Return retCol

    End Function


    ''' <summary>
    ''' A block counts as blank only when CountA finds no value and MergeCells is False; merged
    ''' cells, and any error, count as not blank, so the searches keep such rows and columns in the
    ''' result.
    ''' </summary>
    Private Shared Function isBlankRange(tar As Excel.Range) As Boolean
        Try
            If tar.Application.WorksheetFunction.CountA(tar) > 0 Then
                isBlankRange = False
            ElseIf tar.MergeCells = False Then
                isBlankRange = True
            Else
                isBlankRange = False
            End If
        Catch ex As Exception
            isBlankRange = False
        End Try
    End Function
    ''' <summary>
    ''' 是不是合并单元格的首单元格
    ''' </summary>
    ''' <param name="cell1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function isMergeCellsFirst(cell1 As Excel.Range) As Boolean
        ' True only for the top-left cell of a merged area, found by comparing its address with
        ' the merge area's first cell.
        On Error Resume Next
        With cell1
            If .MergeCells Then
                ' A merged cell that is not the top-left cell falls through to the final False.
                If .MergeArea.Cells(1, 1).Address = .Address Then
                    Return True
                End If
            Else
                Return False
            End If
        End With
        Return False
    End Function


    ''' <summary>
    ''' 是不是合并单元格的中间单元格
    ''' </summary>
    ''' <param name="cell1"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function isMergeCellsMid(cell1 As Excel.Range) As Boolean
        ' True for every merged cell except the top-left one; cells that are not merged give
        ' False.
        On Error Resume Next
        With cell1
            If .MergeCells Then
                If .MergeArea.Cells(1, 1).Address = .Address Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End With
        Return False
    End Function

    ''' <summary>
    ''' 根据列字符串获得tar里面具体的列号
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="colStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetColIndexByColStr(tar As Excel.Range, colStr As String) As Integer
        ' Returns the 1-based position within tar, not the sheet column: for tar C1:F10 and colStr
        ' "e" the result is 3. No match, or a Nothing tar, gives -1.
        On Error Resume Next
        '遍历第一行
        If tar Is Nothing Then Return -1
        Dim max As Integer = tar.Columns.Count
        Dim i As Int32
        For i = 1 To max
            ' Letters are compared in upper case, so "aa" matches column AA.
            If GetRangeColStr(tar.Cells(1, i)).ToUpper = colStr.ToUpper Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' 是不是存在关键字 wsName
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <param name="wsName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsExistWsName(wb As Excel.Workbook, wsName As String) As Boolean
        ' Names are compared in lower case, so "Sheet1" and "SHEET1" count as the same sheet.
        On Error Resume Next

        For Each ws As Excel.Worksheet In wb.Worksheets
            If ws.Name.ToLower = wsName.ToLower Then
                Return True
            End If
        Next

        Return False
    End Function
    ''' <summary>
    ''' 获取工作表 名字wsname
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <param name="wsName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWs(wb As Excel.Workbook, wsName As String) As Excel.Worksheet
        On Error Resume Next
        Dim ws As Excel.Worksheet
        For Each ws In wb.Worksheets
            ' Same case-insensitive match as IsExistWsName; no match gives Nothing.
            If ws.Name.ToLower = wsName.ToLower Then
                Return ws
            End If
        Next

        Return Nothing
    End Function


    ''' <summary>
    ''' 获取工作表列表wsList
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWsLst(wb As Excel.Workbook) As List(Of Excel.Worksheet)
        ' Worksheets are listed in workbook order; chart sheets are not in Worksheets.
        On Error Resume Next
        Dim lst As New List(Of Excel.Worksheet)
        Dim ws As Excel.Worksheet
        For Each ws In wb.Worksheets
            lst.Add(ws)
        Next

        Return lst
    End Function

    ''' <summary>
    ''' 获取最接近的sheet名称
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <param name="wsName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GenNearlyWsName(wb As Excel.Workbook, wsName As String) As String
        On Error Resume Next
        Dim val As String = wsName
        Dim isFind As Boolean = False
        ' A name not yet used is returned as it is.
        If Not IsExistWsName(wb, wsName) Then
            Return wsName
        End If
        ' Tries wsName-1 to wsName-100 in order: if "Data" and "Data-1" exist, the result is
        ' "Data-2".
        For i As Integer = 1 To 100
            '尝试100次
            If Not IsExistWsName(wb, wsName & "-" & i.ToString) Then
                isFind = True
                val = wsName & "-" & i.ToString
                Exit For
            End If
        Next
        ' After 100 names that are all taken, the time of day as HHmmss is appended with no
        ' separator.
        If isFind = False Then
            val = wsName & DateTime.Now.ToString("HHmmss")
        End If
        Return val
    End Function
    ''' <summary>
    ''' 获取最临近的文件名称 全名
    ''' </summary>
    ''' <param name="fp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GenNearlyFullFileName(fp As String) As String
        ' Gives fp itself when no file exists there, otherwise the first free name with a number
        ' added before the extension: "report.xlsx" becomes "report1.xlsx", then "report2.xlsx".
        On Error Resume Next

        Dim dir As String = Path.GetDirectoryName(fp)
        Dim ext As String = Path.GetExtension(fp)
        Dim fn As String = Path.GetFileNameWithoutExtension(fp)

        If Not File.Exists(Path.Combine(dir, fn & ext)) Then
            Return fp
        End If
        For i As Integer = 1 To 100000

            If Not File.Exists(Path.Combine(dir, fn & i.ToString) & ext) Then
                Return Path.Combine(dir, fn & i.ToString & ext)
            End If
        Next
        ' Reached only after 100000 taken names; the time of day is used as the suffix.
        Return Path.Combine(dir, fn & DateTime.Now.ToString("HHmmss") & ext)

    End Function

    ''' <summary>
    ''' Accepts names of 1 to 31 characters; a Nothing name throws.
    ''' </summary>
    Public Shared Function CheckSheetNameLength(ByVal wsName As String) As Boolean
        If wsName.Length = 0 Then Return False
        If wsName.Length > 31 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' 转换合法的工作表名称
    ''' </summary>
    ''' <param name="wsName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ToValidSheetName(ByVal wsName As String) As String
        ' Each of the eight characters below is replaced by an underscore, so "Q1/Q2" becomes
        ' "Q1_Q2"; the name's length is unchanged.
        Dim rep As String = "_"
        Return wsName.Replace(":", rep) _
            .Replace("/", rep) _
            .Replace("\", rep) _
            .Replace("?", rep) _
            .Replace("*", rep) _
            .Replace("[", rep) _
            .Replace("]", rep) _
            .Replace("'", rep)
    End Function

    ''' <summary>
    ''' Makes a usable name: characters as in ToValidSheetName, a fixed placeholder for an empty
    ''' name, and at most 31 characters.
    ''' </summary>
    Public Shared Function ToValidLengthSheetName(ByVal wsName As String) As String
        Dim sheetName As String = ToValidSheetName(wsName)
        If sheetName.Length = 0 Then
            sheetName = "空值"
        Else
            If sheetName.Length > 31 Then
                ' Longer names keep their first 31 characters.
                sheetName = sheetName.Substring(0, 31)
            End If
        End If
        Return sheetName
    End Function


    ''' <summary>
    ''' 获取到新的sheetName
    ''' </summary>
    ''' <param name="ws"></param>
    ''' <param name="groupName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function NewWorksheetName(ByRef ws As Excel.Worksheet, groupName As String) As String
        ' Proposes a sheet name based on groupName that no sheet in ws's workbook has yet.
        Try
            Dim org As String = ToValidLengthSheetName(groupName)
            Dim allList As New List(Of String)
            ' ws.Parent is the workbook, so all its sheet names are collected once before the
            ' loop.
            For Each item As Excel.Worksheet In ws.Parent.worksheets
                allList.Add(item.Name)
            Next
            Dim idx As Integer = 1
            Dim nm As String = org
            ' The test ignores case, like IsExistWsName. Suffixes count up from the
            ' truncated base: Data, then Data-1, then Data-2. On any error the sheet's current
            ' name is returned.
            While allList.Exists(Function(s) String.Equals(s, org, StringComparison.OrdinalIgnoreCase))
                ' The base is cut so the suffix still fits in 31 characters: a 31-character base
                ' with idx 1 keeps 29 characters plus "-1".
                org = Strings.Left(nm, 31 - Len("-" & idx)) & "-" & idx
                idx = idx + 1
            End While
            Return org
        Catch ex As Exception
            Return ws.Name
        End Try

    End Function


    ''' <summary>
    ''' 删除sheet,让sheet个数为1个.保留第一个
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <remarks></remarks>
    Public Shared Sub DeleteSheet_RetainFirst(wb As Excel.Workbook)
        On Error Resume Next
        ' DisplayAlerts is turned off so Delete does not ask for confirmation, and the first
        ' setting is put back at the end.
        Dim orgDisplayAlert As Boolean = wb.Application.DisplayAlerts
        wb.Application.DisplayAlerts = False
        Dim cnt As Integer = wb.Worksheets.Count
        ' Deleting from the last index down keeps the lower indexes valid while sheets are
        ' removed.
        For i As Integer = cnt To 2 Step -1
            wb.Worksheets(i).Delete()
        Next
        wb.Application.DisplayAlerts = orgDisplayAlert
    End Sub

    ''' <summary>
    ''' 删除sheet,让sheet个数为1个.保留ws指定的
    ''' </summary>
    ''' <param name="wb"></param>
    ''' <remarks></remarks>
    Public Shared Sub DeleteSheet_RetainTarget(wb As Excel.Workbook, wsName As String)
        ' Keeps only the sheet named wsName, compared exactly; alerts are handled as in
        ' DeleteSheet_RetainFirst.
        On Error Resume Next
        Dim orgDisplayAlert As Boolean = wb.Application.DisplayAlerts
        wb.Application.DisplayAlerts = False
        Dim cnt As Integer = wb.Worksheets.Count
        ' Runs from the last index down so each index still points at an unchecked sheet after a
        ' deletion.
        For i As Integer = cnt To 1 Step -1
            If wb.Worksheets(i).Name <> wsName Then
                wb.Worksheets(i).Delete()
            End If
        Next
        wb.Application.DisplayAlerts = orgDisplayAlert
    End Sub

    ''' <summary>
    ''' 获取范围的有效行列数据 完全不要求给的范围起始值 20170902
    ''' </summary>
    ''' <param name="all"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRowColUsedRange(all As Excel.Range) As Excel.Range
        ' Trims empty cells from both ends of a single-row or single-column range; a block with
        ' several rows and columns is returned unchanged.
        On Error Resume Next
        If all Is Nothing Then Return Nothing

        Dim firstCell, lastCell
        firstCell = all.Cells(1, 1)

        ' A single blank cell gives Nothing.
        If all.Cells.Count = 1 And Trim(firstCell.value) = String.Empty Then
            Return Nothing
        Else
            lastCell = all.Cells(all.Rows.Count, all.Columns.Count)
        End If

        Dim lastRng As Excel.Range

        ' For one row: a blank first cell moves right to the next cell with data, and a blank last
        ' cell moves left. Example: A1:H1 with data only in C1:E1 gives C1:E1.
        If all.EntireRow.Count = 1 Then
            If Trim(firstCell.value) = String.Empty Then
                lastRng = firstCell.End(Excel.XlDirection.xlToRight)
                '由于range顺序是自左向右，自上而下，所以如果结束单元格在选中单元格左边代表没有有效的行数据    
                If lastRng.Column > lastCell.Column Then Return Nothing
                firstCell = lastRng
            End If
            ' End(xlToLeft) from a blank last cell stops at the nearest non-empty cell to its
            ' left.
            If Trim(lastCell.value) = String.Empty Then
                lastCell = lastCell.End(Excel.XlDirection.xlToLeft)
            End If
        End If
        ' For one column the same trimming runs downwards and upwards; past the last cell of the
        ' range means no data, giving Nothing.
        If all.EntireColumn.Count = 1 Then
            If Trim(firstCell.value) = String.Empty Then
                lastRng = firstCell.End(Excel.XlDirection.xlDown)
                '由于range顺序是自左向右，自上而下，所以如果结束单元格在选中单元格上边代表没有有效的列数据   
                If lastRng.Row > lastCell.Row Then Return Nothing
                firstCell = lastRng
            End If
            If Trim(lastCell.value) = String.Empty Then
                lastCell = lastCell.End(Excel.XlDirection.xlUp)
            End If
        End If


        ' The corners may have moved inside the range, and the result is rebuilt from them.
        Return all.Worksheet.Range(firstCell, lastCell)
    End Function

    ''' <summary>
    ''' 获取不包含首列的表格 range
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetWithoutFirstCol(rng As Excel.Range) As Excel.Range
        ' Only the first area is used; A1:C5 gives B1:C5, and a one-column range gives Nothing.
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Columns.Count = 1 Then Return Nothing

        Return rng.Worksheet.Range(rng.Cells(1, 2), rng.Cells(rng.Rows.Count, rng.Columns.Count))
    End Function

    ''' <summary>
    ''' Only the first area is used; A1:C5 gives A1:C4, and a one-row range gives Nothing.
    ''' </summary>
    Public Shared Function GetWithoutLastRow(rng As Excel.Range) As Excel.Range
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Rows.Count = 1 Then Return Nothing

        Return rng.Worksheet.Range(rng.Cells(1, 1), rng.Cells(rng.Rows.Count - 1, rng.Columns.Count))
    End Function

    ''' <summary>
    ''' Only the first area is used; A1:C5 gives A1:B5, and a one-column range gives Nothing.
    ''' </summary>
    Public Shared Function GetWithoutLastCol(rng As Excel.Range) As Excel.Range
        On Error Resume Next
        If rng Is Nothing Then Return Nothing
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        If rng.Columns.Count = 1 Then Return Nothing

        Return rng.Worksheet.Range(rng.Cells(1, 1), rng.Cells(rng.Rows.Count, rng.Columns.Count - 1))

    End Function


    ''' <summary>
    ''' 获取范围的有效数据
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetTarUsedRange(tar As Excel.Range) As Excel.Range
        ' Trims blank rows and columns from the edges of tar; the indexes from the helper searches
        ' are relative to tar and are used through tar.Cells.
        On Error Resume Next
        If tar Is Nothing Then Return Nothing
        Dim rng As Excel.Range = Nothing

        ' Both helpers give 1 for a blank tar, so a blank range gives its top-left cell below.
        Dim maxRow = GetMaxRow(tar)
        Dim maxCol = GetMaxCol(tar)

        If maxRow = 1 And maxCol = 1 Then
            Return tar.Cells(1, 1)
        End If

        Dim minRow As Integer = GetMinRow(tar)
        Dim minCol As Integer = GetMinCol(tar)
        ' tar.Cells takes relative indexes, so minRow 2 on a range starting at row 5 means sheet
        ' row 6.
        rng = tar.Worksheet.Range(tar.Cells(minRow, minCol), tar.Cells(maxRow, maxCol))

        Return rng

    End Function

    ''' <summary>
    ''' Looks for the first non-blank row of rng, counted from 1 within rng; a one-row range or
    ''' Nothing gives 1.
    ''' </summary>
    Public Shared Function GetMinRow(rng As Excel.Range) As Integer
        On Error Resume Next

        If rng Is Nothing Or rng.Rows.Count = 1 Then Return 1

        Dim t As Excel.Range
        Dim r As Integer = rng.Rows.Count
        Dim l As Integer = 1
        Dim mid As Integer = 1
        Dim rslt As Integer = 1

        ' If rows l..mid are blank the first data row is below mid, so l moves past mid; otherwise
        ' it is at or above mid, so r moves to mid.
        Do While (l + 1 < r)
            mid = CInt(Math.Floor((l + r) / 2))
            t = rng.Worksheet.Range(rng.Rows(l), rng.Rows(mid))
            If ExcelHelper.isBlankRange(t) Then
                l = mid + 1
            Else
                r = mid
            End If
        Loop
        ' With two or more candidates left, the first non-blank one found by scanning down is
        ' returned.
        If (l < r) Then
            For i As Integer = l To r
                If Not ExcelHelper.isBlankRange(rng.Rows(i)) Then '返回行号
                    Return i
                End If
            Next

            rslt = r + 1
        Else
            rslt = l
        End If

        Return l

    End Function

    ''' <summary>
    ''' Same search as GetMinRow on the columns of rng, returning the first non-blank column counted
    ''' from 1 within rng.
    ''' </summary>
    Public Shared Function GetMinCol(rng As Excel.Range) As Integer
        On Error Resume Next
        If rng Is Nothing Or rng.Columns.Count = 1 Then Return 1

        Dim t As Excel.Range
        Dim r As Integer = rng.Columns.Count
        Dim l As Integer = 1
        Dim mid As Integer = 1
        Dim rslt As Integer = 1

        ' If columns l..mid are blank, l moves past mid; otherwise r moves to mid.
        Do While l + 1 < r
            mid = CInt(Math.Floor((l + r) / 2))
            t = rng.Worksheet.Range(rng.Columns(l), rng.Columns(mid))
            If ExcelHelper.isBlankRange(t) Then
                l = mid + 1
            Else
                r = mid
            End If
        Loop
        If l < r Then
            For i As Integer = l To r
                If Not ExcelHelper.isBlankRange(rng.Columns(i)) Then  '返回列号
                    Return i
                End If
            Next
            rslt = r + 1

        Else
            rslt = l
        End If

        Return rslt
    End Function

    ''' <summary>
    ''' Looks for the last non-blank row of rng, counted from 1 within rng; a one-row range or
    ''' Nothing gives 1.
    ''' </summary>
    Public Shared Function GetMaxRow(rng As Excel.Range) As Integer
        On Error Resume Next
        If rng Is Nothing Or rng.Rows.Count = 1 Then Return 1

        Dim t As Excel.Range
        Dim r As Integer = rng.Rows.Count
        Dim l As Integer = 1
        Dim mid As Integer = 1
        Dim rslt As Integer = r
        ' If rows mid..r are blank the last data row is above mid, so r moves to mid - 1;
        ' otherwise l moves to mid. Example: 10 rows with data up to row 6: mid 5 gives l 5, mid 7
        ' gives r 6, and the scan below returns 6.
        Do While l + 1 < r
            mid = CInt(Math.Floor((l + r) / 2))
            t = rng.Worksheet.Range(rng.Rows(mid), rng.Rows(r))
            If ExcelHelper.isBlankRange(t) Then
                r = mid - 1
            Else
                l = mid
            End If

        Loop

        ' With two or more candidates left, the scan runs upwards and returns the first non-blank
        ' row. A fully blank range ends with r at 1, so the result is 1.
        If l < r Then
            For i As Integer = r To l Step -1
                If Not ExcelHelper.isBlankRange(rng.Rows(i)) Then   '返回行号
                    Return i
                End If
            Next
            rslt = l - 1

        Else
            rslt = r
        End If
        Return rslt

    End Function

    ''' <summary>
    ''' Same search as GetMaxRow on the columns of rng, returning the last non-blank column counted
    ''' from 1 within rng.
    ''' </summary>
    Public Shared Function GetMaxCol(rng As Excel.Range) As Integer
        On Error Resume Next

        If rng Is Nothing Or rng.Columns.Count = 1 Then Return 1
        Dim t As Excel.Range
        Dim r As Integer = rng.Columns.Count
        Dim l As Integer = 1
        Dim mid As Integer = 1
        Dim rslt As Integer = r

        Do While l + 1 < r
            mid = CInt(Math.Floor((l + r) / 2))
            t = rng.Worksheet.Range(rng.Columns(mid), rng.Columns(r))
            If ExcelHelper.isBlankRange(t) Then
                r = mid - 1
            Else
                l = mid
            End If
        Loop
        If l < r Then
            For i As Integer = r To l Step -1
                If Not ExcelHelper.isBlankRange(rng.Columns(i)) Then  '返回列号
                    Return i
                End If
            Next

            rslt = l - 1
        Else
            rslt = r
        End If
        Return rslt

    End Function


    ''' <summary>
    ''' 获取空白区域第一行
    ''' </summary>
    ''' <param name="startCell"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetMaxRowIndex(startCell As Excel.Range) As Long
        On Error Resume Next
        If startCell Is Nothing Then Return -1
        Dim iMaxRows As Long = startCell.Worksheet.Rows.Count
        Dim iMaxAllCols As Long = 1
        ' End(xlUp) from the sheet's last row gives the lowest non-empty row in startCell's
        ' column; unlike GetLastBlankRow no row is added.
        Dim lngTemp As Long = startCell.Worksheet.Cells(iMaxRows, startCell.Column).End(Excel.XlDirection.xlUp).Row
        If lngTemp > iMaxAllCols Then iMaxAllCols = lngTemp
        ' Example: data down to A20 with startCell A2 gives 20; data only above startCell gives
        ' startCell's row.
        If iMaxAllCols < startCell.Row Then iMaxAllCols = startCell.Row  '保持开始位置比自己高
        Return iMaxAllCols
    End Function

    ''' <summary>
    ''' 获取表格所有列表题目
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRangeColumsNames(tar As Excel.Range) As String()
        Dim lst As List(Of String) = New List(Of String)
        For Each r As Excel.Range In tar.Rows(1).Cells
            ' Address(True, False) gives a cell in row 1 as, for example, "B$1", so splitting on
            ' "$" leaves "B", and a fixed prefix is added.
            lst.Add("列" & r.Address(True, False).ToString.Split("$")(0))
        Next
        Return lst.ToArray
    End Function

    ''' <summary>
    ''' 根据行列号获取单元格地址
    ''' </summary>
    ''' <param name="column">列号 需要大于0</param>
    ''' <param name="row"></param>
    ''' <param name="abs">是不是需要绝对地址 区别是否带$</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function GetRangeAddress(ByVal column As Integer, ByVal row As Integer, Optional abs As Boolean = False) As String
        ' Gives column letters and row as text; an absolute address puts "$" before both parts.
        On Error Resume Next
        Dim val As String = ""
        ' Column or row below 1 gives a fixed error text instead of an address.
        If (column < 1 Or row < 1) Then
            Return "GetRangeAddress error"
        End If
        '字母列号
        Dim l As List(Of String) = New List(Of String)
        ' Works as base 26 with digits 1 to 26: subtracting 1 lets 0 to 25 map to A to Z. Example:
        ' 28 becomes 27, 27 Mod 26 = 1 gives "B", then (27 - 1) / 26 = 1, which becomes 0 and
        ' gives "A", so the letters are "AB".
        Do While (column > 0)
            column -= 1
            l.Insert(0, Chr(column Mod 26 + &H41).ToString)
            column = Int(((column - (column Mod 26)) / 26))
        Loop
        If abs Then
            val = "$" & String.Join(String.Empty, l.ToArray) & "$" & row.ToString
        Else
            val = String.Join(String.Empty, l.ToArray) & row.ToString
        End If

        Return val
    End Function

    ''' <summary>
    ''' 获取列字母
    ''' </summary>
    ''' <param name="r"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function getColStrs(r As Excel.Range) As String()
        ' Gives the sheet letters of each column that r spans: C5:E9 gives C, D and E.
        On Error Resume Next
        Dim lst As New List(Of String)
        Dim iStart As Integer = r.Column
        Dim iEnd As Integer = r.Column + r.Columns.Count - 1
        For i As Integer = iStart To iEnd
            lst.Add(GetColumStrByColumNumber(i))
        Next
        Return lst.ToArray
    End Function

    ''' <summary>
    ''' 读取第一行标题到列表  A： name
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <param name="lst"></param>
    ''' <remarks></remarks>
    Public Shared Sub ReadRangeTitleToList(tar As Excel.Range, ByRef lst As List(Of String))
        ' The list is cleared, or created when Nothing, and gets one entry per column of tar in
        ' the form of the letter in brackets followed by the first-row value.
        On Error Resume Next
        If tar Is Nothing Then Return
        ' lst is ByRef, so a list created here reaches the caller.
        If lst Is Nothing Then lst = New List(Of String)
        lst.Clear()

        Dim temp As String
        Dim val As String
        For i As Integer = 1 To tar.Columns.Count
            Dim r As Excel.Range = tar.Cells(1, 1).Offset(0, i - 1)
            temp = "【" & GetRangeColStr(r) & "】"
            If Not r.Value Is Nothing Then
                val = r.Value.ToString
                ' Values over 12 characters are cut to 12 and ".." is added, so entries stay
                ' short.
                If val.Length > 12 Then val = val.Substring(0, 12) & ".."
            Else
                val = ""
            End If
            temp = temp & val
            lst.Add(temp)
        Next
    End Sub

    ''' <summary>
    ''' Same letter calculation as GetRangeAddress without the row: 1 gives "A", 27 gives "AA"; a
    ''' value below 1 gives the same fixed error text.
    ''' </summary>
    Public Shared Function GetColumStrByColumNumber(ByVal column As Integer) As String
        Dim val As String = ""
        If (column < 1) Then
            Return "GetRangeAddress error"
        End If
        '字母列号
        Dim l As List(Of String) = New List(Of String)
        Do While (column > 0)
            column -= 1
            l.Insert(0, Chr(column Mod 26 + &H41).ToString)
            column = Int(((column - (column Mod 26)) / 26))
        Loop
        val = String.Join(String.Empty, l.ToArray)
        Return val
    End Function

End Class
End Namespace
