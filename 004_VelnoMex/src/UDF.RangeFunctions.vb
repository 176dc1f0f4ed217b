' Worksheet functions that read cell properties and aggregate over ranges: comment and formula
' text, fill and font colors as hex or as per-colour sums and counts, merged-area sums and sizes,
' sums over every nth row or column, filtered text joining, a trimmed average, random sampling and
' unique lists. Most check their arguments with isRangeRef and return #N/A, and read only the
' first cell of a sample reference through Cells(1, 1). They run under On Error Resume Next, so
' failing statements are skipped. TextJoinEx walks a range and feeds each cell to TextJoin with a
' shared list of joined values.
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class UDF

    Public Function GetComment(ByVal oneCell)
        On Error Resume Next
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = oneCell
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' A cell without a note returns an empty string rather than an error.
        If aRange.Cells(1, 1).Comment Is Nothing Then
            Return ""
        End If
        Return aRange.Cells(1, 1).Comment.Text
    End Function

    Public Function BgColor(ByVal oneCell)
        On Error Resume Next
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = oneCell
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim isNewVersion As Boolean = True
        If Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture) < 14 Then
            isNewVersion = False
        End If

        aRange = aRange.Cells(1, 1)
        Dim color As Integer = 0
        ' Excel packs Color as red + green*256 + blue*65536.
        color = aRange.Interior.Color
        Dim bytes As Byte() = BitConverter.GetBytes(color)
        ' On little-endian Windows the bytes come out red, green, blue, so the text is RRGGBB: red
        ' (255) gives "FF0000" and blue (16711680) gives "0000FF".
        Return String.Format("{0:X2}{1:X2}{2:X2}", bytes(0), bytes(1), bytes(2))
    End Function

    Public Function FgColor(ByVal oneCell)
        On Error Resume Next
        ' The font-colour functions also return #N/A when the sample cell is empty, whatever its
        ' font colour.
        If String.IsNullOrEmpty(RngorStr(oneCell, True)) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = oneCell
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim isNewVersion As Boolean = True
        If Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture) < 14 Then
            isNewVersion = False
        End If

        aRange = aRange.Cells(1, 1)
        Dim color As Integer = 0
        color = aRange.Font.Color
        Dim bytes As Byte() = BitConverter.GetBytes(color)
        Return String.Format("{0:X2}{1:X2}{2:X2}", bytes(0), bytes(1), bytes(2))
    End Function

    Public Function BgColorSum(ByVal oneCell, ByVal area)
        On Error Resume Next
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim cellRange As Excel.Range = oneCell
        Dim areaRange As Excel.Range = area
        If cellRange Is Nothing Or areaRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim isNewVersion As Boolean = True
        If Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture) < 14 Then
            isNewVersion = False
        End If

        cellRange = cellRange.Cells(1, 1)
        Dim color As Integer = 0
        color = cellRange.Interior.Color
        Dim sum As Double = 0
        ' A cell counts when its colour number equals the sample's exactly; WorksheetFunction.Sum
        ' adds it, so matching text or blank cells add 0.
        For Each cell As Excel.Range In areaRange
            Dim cellColor As Integer = 0
            cellColor = cell.Interior.Color
            If cellColor = color Then
                sum += GLB.xlApp.WorksheetFunction.Sum(cell)
            End If
        Next
        Return sum
    End Function

    Public Function FgColorSum(ByVal oneCell, ByVal area)
        On Error Resume Next
        If String.IsNullOrEmpty(RngorStr(oneCell, True)) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim cellRange As Excel.Range = oneCell
        Dim areaRange As Excel.Range = area
        If cellRange Is Nothing Or areaRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim isNewVersion As Boolean = True
        If Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture) < 14 Then
            isNewVersion = False
        End If

        cellRange = cellRange.Cells(1, 1)
        Dim color As Integer = 0
        color = cellRange.Font.Color
        Dim sum As Double = 0
        For Each cell As Excel.Range In areaRange
            Dim cellColor As Integer = 0
            cellColor = cell.Font.Color
            If cellColor = color Then
                sum += GLB.xlApp.WorksheetFunction.Sum(cell)
            End If
        Next
        Return sum
    End Function

    Public Function BgColorCount(ByVal oneCell, ByVal area)
        On Error Resume Next
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim cellRange As Excel.Range = oneCell
        Dim areaRange As Excel.Range = area
        If cellRange Is Nothing Or areaRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim isNewVersion As Boolean = True
        If Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture) < 14 Then
            isNewVersion = False
        End If

        cellRange = cellRange.Cells(1, 1)
        Dim color As Integer = 0
        color = cellRange.Interior.Color
        Dim cnt As Integer = 0
        ' Every cell with the matching fill is counted, blank ones included.
        For Each cell As Excel.Range In areaRange
            Dim cellColor As Integer = 0
            cellColor = cell.Interior.Color
            If cellColor = color Then
                cnt += 1
            End If
        Next
        Return cnt
    End Function

    Public Function FgColorCount(ByVal oneCell, ByVal area)
        On Error Resume Next
        If String.IsNullOrEmpty(RngorStr(oneCell, True)) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim cellRange As Excel.Range = oneCell
        Dim areaRange As Excel.Range = area
        If cellRange Is Nothing Or areaRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim isNewVersion As Boolean = True
        If Convert.ToDouble(GLB.xlApp.Version, System.Globalization.CultureInfo.InvariantCulture) < 14 Then
            isNewVersion = False
        End If

        cellRange = cellRange.Cells(1, 1)
        Dim color As Integer = 0
        color = cellRange.Font.Color
        Dim cnt As Integer = 0
        For Each cell As Excel.Range In areaRange
            Dim cellColor As Integer = 0
            cellColor = cell.Font.Color
            If cellColor = color Then
                cnt += 1
            End If
        Next
        Return cnt
    End Function

    ''' <summary>
    ''' index is the 1-based position among the worksheets of the workbook holding the current
    ''' Selection, which need not be the workbook containing the formula.
    ''' </summary>
    Public Function GetSheetName(ByVal index As Integer, Optional ByVal ignoreHide As Boolean = False)
        On Error Resume Next
        If String.IsNullOrEmpty(index) Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If index <= 0 Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim sel As Excel.Range = GLB.xlApp.Selection
        Dim wb As Excel.Workbook = sel.Worksheet.Parent
        ' An index past the last worksheet raises an error that On Error Resume Next skips, so ws
        ' stays Nothing and the next check returns #N/A.
        Dim ws As Excel.Worksheet = wb.Worksheets(index)
        If ws Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        If ignoreHide Then
            If ws.Visible = Excel.XlSheetVisibility.xlSheetVisible Then
                Return ws.Name
            Else
                ' A hidden sheet gives the text "#NULL!", a string and not an Excel error value.
                Return "#NULL!"
            End If
        End If
        Return ws.Name
    End Function

    Public Function GetFormula(ByVal oneCell)
        On Error Resume Next
        If isRangeRef(oneCell) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = oneCell
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        aRange = aRange.Cells(1, 1)
        ' Formula returns the A1-style formula text; a constant cell gives "".
        If aRange.HasFormula Then
            GetFormula = aRange.Formula.ToString()
        Else
            GetFormula = ""
        End If
    End Function

    ''' <summary>
    ''' Sums the block of numArea that lines up with area's merged cell: for area A1 in the merge
    ''' A1:A3 and numArea B1, it sums B1:B3. An unmerged area sums just numArea's first cell, and
    ''' any merged cell other than the top-left gives "", so each merge shows its total once.
    ''' </summary>
    Public Function MergeSum(ByVal numArea, ByVal area)
        On Error Resume Next
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        If isRangeRef(numArea) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = area
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If
        Dim numRange As Excel.Range = numArea
        If numRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        numRange = numRange.Cells(1, 1)
        If aRange.MergeCells = False Then
            MergeSum = GLB.xlApp.WorksheetFunction.Sum(numRange)
        Else
            ' Comparing addresses tells whether area is the top-left cell of its merge.
            If aRange.MergeArea.Cells(1, 1).Address = aRange.Cells(1, 1).Address Then
                MergeSum = GLB.xlApp.WorksheetFunction.Sum(numRange.Resize(aRange.MergeArea.Rows.Count, aRange.MergeArea.Columns.Count))
            Else
                MergeSum = ""
            End If
        End If
    End Function

    Public Function MergeCellsCount(ByVal area)
        On Error Resume Next
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = area
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' Returns the merge size for the top-left cell of a merge, 1 for an unmerged cell, and ""
        ' for the other cells of a merge.
        aRange = aRange.Cells(1, 1)
        If aRange.MergeCells = False Then
            MergeCellsCount = aRange.Cells.Count
        Else
            If aRange.MergeArea.Cells(1, 1).Address = aRange.Cells(1, 1).Address Then
                MergeCellsCount = aRange.MergeArea.Cells.Count
            Else
                MergeCellsCount = ""
            End If
        End If
    End Function

    ''' <summary>
    ''' startRowIndex is either a 1-based row number within area or a cell whose sheet row is
    ''' converted into one; rows are then taken every interval_row + 1 steps. Example: area A1:C10
    ''' with start 2 and interval 1 sums rows 2, 4, 6, 8 and 10.
    ''' </summary>
    Public Function SumNRow(ByVal area As Object, Optional ByVal startRowIndex As Object = 1, Optional ByVal interval_row As Integer = 1)
        On Error Resume Next
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = area
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim startIndex As Integer
        If TypeName(startRowIndex).ToLower() = "range" Then
            If startRowIndex.row >= aRange.Row Then
                ' A start cell on sheet row 5, with area starting at row 3, gives startIndex 3.
                startIndex = startRowIndex.row - aRange.Row + 1
            Else
                Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
            End If
        Else
            startIndex = Convert.ToInt32(startRowIndex)
        End If

        Dim lastRow As Integer = aRange.Rows.Count
        Dim i As Integer
        Dim sum As Double
        ' A start beyond the last row runs no iterations and returns 0.
        For i = startIndex To lastRow Step interval_row + 1
            sum += GLB.xlApp.WorksheetFunction.Sum(aRange.Rows(i))
        Next
        Return sum
    End Function

    ''' <summary>
    ''' Column form of SumNRow, stepping interval_col + 1 columns from the start column.
    ''' </summary>
    Public Function SumNCol(ByVal area As Object, Optional ByVal startColIndex As Object = 1, Optional ByVal interval_col As Integer = 1)
        On Error Resume Next
        ' Changes an application-wide error-checking option on every call.
        GLB.xlApp.ErrorCheckingOptions.EmptyCellReferences = True
        If isRangeRef(area) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim aRange As Excel.Range = area
        If aRange Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim startIndex As Integer
        If TypeName(startColIndex).ToLower() = "range" Then
            ' A start column left of area returns #N/A.
            If startColIndex.Column >= aRange.Column Then
                startIndex = startColIndex.Column - aRange.Column + 1
            Else
                Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
            End If
        Else
            ' A number is used directly as the 1-based column within area.
            startIndex = Convert.ToInt32(startColIndex)
        End If

        Dim lastCol As Integer = aRange.Columns.Count
        Dim i As Integer
        Dim sum As Double
        For i = startIndex To lastCol Step interval_col + 1
            sum += GLB.xlApp.WorksheetFunction.Sum(aRange.Columns(i))
        Next
        Return sum
    End Function

    ''' <summary>
    ''' A non-range argument is returned unchanged. Cells are visited row by row when isByRow is
    ''' True, otherwise column by column. lst collects every value already joined, so the duplicate
    ''' check covers all earlier cells.
    ''' </summary>
    Public Function TextJoinEx(ByVal range As Object, Optional ByVal delimiter As String = "", Optional ByVal ignoreBlank As Boolean = True, Optional ByVal ignoreRepeat As Boolean = True, Optional ByVal ignoreMerge As Boolean = True, Optional ByVal isByRow As Boolean = True)
        On Error Resume Next
        Dim rng As Excel.Range
        If TypeName(range).ToLower() = "range" Then
            rng = range
        Else
            Return range
        End If

        Dim r, c As Long
        Dim cell As Excel.Range
        Dim rlt As String = ""
        Dim lst As New List(Of String)
        Dim colCount As Long = rng.Columns.Count
        Dim rowCount As Long = rng.Rows.Count

        If isByRow Then
            For r = 1 To rowCount
                For c = 1 To colCount
                    cell = rng.Cells(r, c)
                    rlt = TextJoin(rlt, lst, cell, ignoreBlank, ignoreRepeat, ignoreMerge, delimiter)
                Next
            Next
        Else
            For c = 1 To colCount
                For r = 1 To rowCount
                    cell = rng.Cells(r, c)
                    rlt = TextJoin(rlt, lst, cell, ignoreBlank, ignoreRepeat, ignoreMerge, delimiter)
                Next
            Next
        End If
        Return rlt
    End Function

    ''' <summary>
    ''' Applies the filters in order: blank (after Trim), repeat, then merge. A cell that passes is
    ''' appended with the delimiter and recorded in lst.
    ''' </summary>
    Public Function TextJoin(ByVal result As String, ByRef lst As List(Of String), ByVal rng As Excel.Range, ByVal ignoreBlank As Boolean, ByVal ignoreRepeat As Boolean, ByVal ignoreMerge As Boolean, ByVal delimiter As String)
        On Error Resume Next
        Dim rlt As String = result
        Dim val As String = rng.Value
        ' An empty cell reads as Nothing, which Trim turns into "", so it counts as blank.
        If Trim(val) = "" And ignoreBlank Then
            Return rlt
        End If
        ' A value equal to any earlier joined value is skipped; the comparison is case-sensitive
        ' text.
        If ignoreRepeat And lst.Contains(val) Then
            Return rlt
        End If
        If rng.MergeCells Then
            ' Reads as ignoreMerge Or (Not ignoreMerge And Not first cell). With ignoreMerge every
            ' merged cell is dropped; without it only the cells other than the top-left are
            ' dropped, so a merged value is joined once.
            If ignoreMerge Or Not ignoreMerge And Not IsFirstMergeCell(rng) Then
                Return rlt
            End If
        End If

        If rlt = "" Then
            rlt = val
        Else
            rlt = rlt & delimiter & val
        End If
        ' Only joined values are recorded, so a filtered cell does not block a later equal one.
        lst.Add(val)
        Return rlt
    End Function

    ''' <summary>
    ''' An unmerged cell is its own merge area, so it counts as a first cell.
    ''' </summary>
    Public Function IsFirstMergeCell(ByVal r As Excel.Range) As Boolean
        On Error Resume Next
        If r.MergeArea.Cells(1, 1).Address = r.Address Then
            Return True
        End If
        Return False
    End Function

    Public Function AverageEx(ByVal range)
        On Error Resume Next
        If isRangeRef(range) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim rng As Excel.Range = range
        If rng Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim wf As Excel.WorksheetFunction = GLB.xlApp.WorksheetFunction
        ' Count counts numeric cells only; at least three are needed so that one value remains
        ' after dropping the minimum and the maximum.
        If wf.Count(rng) <= 2 Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        ' Exactly one minimum and one maximum are removed, even when repeated: 1, 3, 5, 9 gives
        ' (18 - 1 - 9) / 2 = 4.
        Dim total As Double = wf.Sum(rng) - wf.Min(rng) - wf.Max(rng)
        Dim cnt As Double = wf.Count(rng) - 2
        AverageEx = total / cnt
        wf = Nothing
        Return AverageEx
    End Function

    ''' <summary>
    ''' Collects non-empty cell values row by row, optionally removes duplicates, and returns a
    ''' comma-joined list. With fewer values than RandomQty it returns all of them in order;
    ''' otherwise it draws RandomQty of them without replacement, so a count equal to RandomQty
    ''' returns every value shuffled.
    ''' </summary>
    Public Function RandomSampling(ByVal Range As Object, ByVal RandomQty As Integer, Optional ByVal AllowedRepeat As Boolean = True)
        On Error Resume Next
        If isRangeRef(Range) = False Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim rng As Excel.Range = Range
        If rng Is Nothing Then
            Return ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)
        End If

        Dim arr = rng.Value
        Dim r, c As Long
        Dim cnt As Integer
        Dim rowCount As Long = rng.Rows.Count
        Dim colCount As Long = rng.Columns.Count
        Dim lst As New List(Of String)
        Dim val As String
        Dim lstAll As List(Of String)

        For r = 1 To rowCount
            For c = 1 To colCount
                val = rng.Cells(r, c).value
                If val <> "" Then
                    lst.Add(val)
                End If
            Next
        Next

        lstAll = lst
        If Not AllowedRepeat Then
            lst = lst.Distinct().ToList()
        End If

        cnt = lst.Count
        If cnt < RandomQty Then
            Return String.Join(",", lst)
        Else
            ' The seed comes from a new Guid, so calls within the same clock tick still differ.
            Dim rand As New Random(Guid.NewGuid().GetHashCode())
            Dim idx As String
            Dim picked As New List(Of String)
            For i As Integer = 1 To RandomQty
                idx = rand.Next(lst.Count)
                picked.Add(lst(idx))
                ' Removing each drawn entry means no entry is drawn twice; with AllowedRepeat
                ' True, equal values from different cells are separate entries and can both
                ' appear.
                lst.RemoveAt(idx)
            Next
            Return String.Join(",", picked)
        End If
    End Function

    ''' <summary>
    ''' Reads the used part of range through ExcelHelper.ReadRange and returns the values as a 2-D
    ''' array for the sheet: one column by default, one row when isRow.
    ''' </summary>
    Public Function GetUnique(ByVal range As Excel.Range, Optional ByVal isFirst As Boolean = True, Optional ByVal isRow As Boolean = False) As Object(,)
        Try
            Dim lstTmp As New List(Of Object)
            Dim uniqueList As New List(Of Object)
            Dim allValues As New List(Of Object)
            Dim wb As Excel.Workbook = range.Worksheet.Parent
            Dim key As String = wb.Path & "_" & range.Worksheet.Name & "_" & range.Address
            ' Intersect keeps only cells within the used range, so a whole-column argument does
            ' not read every row.
            Dim usedArea As Excel.Range = GLB.xlApp.Intersect(range.Worksheet.UsedRange, range)
            Dim arr As Object(,) = Nothing
            ExcelHelper.ReadRange(GLB.xlApp, usedArea, arr)

            Dim rltArr As Object(,)
            Dim row, col As Integer
            ' The loops treat arr as 1-based up to its upper bounds (one cell comes as data(1, 1)).
            For row = 1 To UBound(arr, 1)
                For col = 1 To UBound(arr, 2)
                    allValues.Add(arr(row, col))
                Next
            Next

            If Not isFirst Then
                ' isFirst False keeps only values that occur exactly once, counting each by
                ' scanning the whole list. Example: a, b, a, c gives b, c, while isFirst True
                ' gives a, b, c in first-seen order.
                uniqueList = allValues.Where(Function(x) allValues.FindAll(Function(y) y = x).Count = 1).ToList()
            Else
                uniqueList = allValues.Distinct().ToList()
            End If

            Dim rowArr As Object(,)
            Dim idx As Integer
            If isRow Then
                ' New Object(0, n - 1) has one row and n columns; the column form below is n by 1.
                rowArr = New Object(0, uniqueList.Count - 1) {}
                For idx = 0 To uniqueList.Count - 1
                    rowArr(0, idx) = uniqueList(idx)
                Next
                Return rowArr
            End If

            rltArr = New Object(uniqueList.Count - 1, 0) {}
            For k As Integer = 0 To uniqueList.Count - 1
                rltArr(k, 0) = uniqueList(k)
            Next
            Return rltArr
        Catch ex As Exception
            Console.WriteLine(ex.StackTrace)
            ' Any failure returns a 1 by 1 array holding #N/A.
            Return New Object(,) {{ExcelErrorHelper.ToComError(ExcelErrorHelper.ExcelErrorType.ErrNA)}}
        End Try
    End Function

End Class
End Namespace
