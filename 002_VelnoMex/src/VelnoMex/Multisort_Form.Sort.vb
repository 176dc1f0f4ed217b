' Sorts the rows of a worksheet range by several conditions chosen in a grid, keeping values,
' formulas, number formats, merged cells and hidden rows or columns. Btn_OK_Click first reads
' every cell of the range into a CellModel list per column letter. It then turns each conditioned
' column into dense integer ranks (SortNum) and writes those ranks, or a per-cell Id for
' unconditioned columns, into the cells. Excel's own sort reorders the rows by those ranks, and
' each cell's rank or Id is looked up again to write back its saved content and record where it
' moved. Merges and hidden state are rebuilt last, and SortOptions is rebuilt from the check boxes
' after every run. Option Compare Text makes the VB =, <> and Select Case string comparisons in
' this file case-insensitive.
Option Compare Text

Imports System.Text
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.International.Converters.PinYinConverter
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Langs

Namespace VelnoMex
Partial Public Class Multisort_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' 确定按钮方法-开始排序
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Btn_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '真实需要排序的列信息，临时
        Dim colDic As Dictionary(Of String, List(Of CellModel)) = New Dictionary(Of String, List(Of CellModel))
        Try
            ' With no condition rows the sub leaves here, but because this is inside Try, Finally
            ' still runs: Backup_DoOK is called, screen updating and alerts are switched back on,
            ' SortOptions is rebuilt and the waiter is closed. Only the Me.Close after End Try is
            ' skipped, so the form stays open.
            If DGV1.Rows.Count < 1 Then Exit Sub

            Waiter.ShowMsg(Days.排序开始)
            '3.0--多列排序问题Start
            '需要排序的范围，如果是隐藏的内容
            Dim rngDic As Dictionary(Of String, Excel.Range) = New Dictionary(Of String, Excel.Range)

            '需要排序的列范围-集合
            SortOptions.Rng = NeedRng

            '如果要忽略标题行
            If SortOptions.IsIncludeTitle Then
                ' When IsIncludeTitle is set, the first row of NeedRng is left out of the sort, so
                ' NeedRng A1:D10 becomes A2:D10. Every position below is relative to SortOptions.Rng,
                ' not NeedRng.
                SortOptions.Rng = NeedRng.Worksheet.Range(NeedRng.Cells(2, 1), NeedRng.Cells(NeedRng.Rows.Count, NeedRng.Columns.Count))
            End If


            '=============循环所有的排序条件=============
            For i As Integer = 0 To DGV1.Rows.Count - 1
                '=========拼装排序条件=========
                Dim cond As SortCondition = New SortCondition
                Dim colText As String = CStr(DGV1.Rows(i).Cells(0).Value)
                ' Array.IndexOf returns -1 when the text is missing, so the text is expected in
                ' exactly one of ColTitleTexts and ColTexts. Found at 3 in ColTexts and absent from ColTitleTexts
                ' gives 3 + (-1) + 1 = 3, which selects ColLetters(3). Text found in neither gives -1,
                ' the lookup throws and the Catch logs it. ColName has to be a column letter as
                ' IntToLetter writes it, because it is matched against colDic keys at 182 and
                ' passed to LetterToInt at 941.
                cond.ColName = ColLetters(Array.IndexOf(ColTitleTexts, colText) + Array.IndexOf(ColTexts, colText) + 1) '排序条件
                ' Cells(1) holds the chosen sort method as display text and is matched against the
                ' Days texts; under Option Compare Text this Select Case ignores case. Text that
                ' matches no Case leaves SorWay at whatever value a new SortCondition starts with,
                ' and the ranking Select Case further down then matches none of its branches for
                ' that column.
                Select Case DGV1.Rows(i).Cells(1).Value
                    Case Days.按数字
                        cond.SorWay = MultiSortType.Num
                    Case Days.按文本
                        cond.SorWay = MultiSortType.Txt
                    Case Days.姓氏拼音
                        cond.SorWay = MultiSortType.SurnamePY
                    Case Days.姓氏笔画
                        cond.SorWay = MultiSortType.SurnameBH
                    Case Days.按文本长度
                        cond.SorWay = MultiSortType.TxtLength
                    Case Days.按月份
                        cond.SorWay = MultiSortType.Month
                    Case Days.按日期
                        cond.SorWay = MultiSortType.Day
                    Case Days.按绝对值
                        cond.SorWay = MultiSortType.Abs
                    Case Days.按奇偶
                        cond.SorWay = MultiSortType.OddAndEven
                    Case Days.按邮件助记符
                        cond.SorWay = MultiSortType.EmailName
                    Case Days.列中值出现的次数
                        cond.SorWay = MultiSortType.AppEarFre
                    Case Days.按周天
                        cond.SorWay = MultiSortType.Week
                    Case Days.按季度
                        cond.SorWay = MultiSortType.Quarterly
                    Case Days.按合并单元格数
                        cond.SorWay = MultiSortType.CellNum
                    Case Days.按照文本数字
                        cond.SorWay = MultiSortType.TxtNum
                End Select

                ' Cells(2) holds the direction text. Text matching neither Case leaves Order at
                ' the SortCondition's starting value. Every ranking branch below tests only Order
                ' = SortOrder.Asc, so any other value, including that starting one, takes the
                ' descending branch.
                Select Case DGV1.Rows(i).Cells(2).Value
                    Case Days.升序
                        cond.Order = SortOrder.Asc
                    Case Days.降序
                        cond.Order = SortOrder.Desc
                End Select

                '=========添加到排序条件中=========
                SortOptions.SortConditions.Add(cond)

            Next

            '======获取排序条件-所有列的数据到集合中======
            GLB.xlApp.ScreenUpdating = False
            ' Screen updating and alerts stay off until Finally. With alerts off, the Merge calls
            ' near the end join cells that each hold a value without prompting, and Excel keeps
            ' the upper-left value.
            GLB.xlApp.DisplayAlerts = False

            ' The workbook (the worksheet's Parent) is handed to Backup before any cell is
            ' written. Backup_DoOK in Finally runs afterwards whether the sort succeeds, fails or
            ' leaves early.
            Backup.Backup_File(NeedRng.Worksheet.Parent)

            Waiter.ShowMsg(Days.设置数据)

            ' colname_str remembers the letter of the column read on the previous pass; it decides
            ' below whether a new list is added to colDic.
            Dim colname_str As String = String.Empty '列的名称，用来判断列类同

            Dim ColCount As Integer = SortOptions.Rng.Columns.Count
            ' RowCount and ColCount describe SortOptions.Rng, so when the title row is left out, j
            ' = 1 below is the first data row, not the title.
            Dim RowCount As Integer = SortOptions.Rng.Rows.Count
            ' ColIndex is the absolute sheet column of the range's first column. The sort-field
            ' loop subtracts it to turn a condition's column letter back into a position inside
            ' SortOptions.Rng.
            Dim ColIndex As Integer = SortOptions.Rng.Column

            For i = 1 To ColCount
                ' Progress text shows the current column number against the total, e.g. 2/5 while
                ' the second of five columns is read.
                Waiter.ShowMsg(ResText.FormatArray(Days.一列列中取出数据写入缓存, "{0}/{1}", New Object() {i, ColCount}))
                Dim models As New List(Of CellModel)

                ' Keys are absolute column letters, the same form cond.ColName holds, so
                ' conditions and cached columns meet by letter. For a range starting at column C,
                ' i = 1 gives C and i = 3 gives E.
                Dim excColName As String = RangeHelper.IntToLetter(SortOptions.Rng.Cells(1, i).Column)

                '增加隐藏的内容，最后处理：字典包含target，集合包含子范围
                If SortOptions.IsHidden AndAlso Not rngDic.Keys.Contains(excColName) AndAlso SortOptions.Rng.Cells(1, i).EntireColumn.Hidden Then
                    ' The stored range is EntireColumn, so hiding it again at the end affects the
                    ' full sheet column, not only the part inside the sort range.
                    rngDic.Add(excColName, SortOptions.Rng.Cells(1, i).EntireColumn)
                End If


                '=============判断列名（只有一列时，只获取一次）=============
                If String.IsNullOrEmpty(colname_str) OrElse colname_str <> excColName Then
                    colname_str = excColName
                    ' The list is registered before it is filled. colDic holds the same List
                    ' object, so every model appended in the row loop below is already visible
                    ' under this key.
                    colDic.Add(colname_str, models)
                End If

                '=============获取每一行数据，回填数据到列名中-集合中==============
                For j As Integer = 1 To RowCount
                    ' j is the row inside SortOptions.Rng, not the sheet row; hidden rows are
                    ' keyed by this relative number, so row 1 of a range starting on sheet row 2
                    ' is stored under "1".
                    Dim cell As Excel.Range = CType(SortOptions.Rng.Cells(j, i), Excel.Range)

                    '增加隐藏的内容，最后处理--即行隐藏,而列没有隐藏
                    If SortOptions.IsHidden AndAlso Not rngDic.Keys.Contains(CStr(j)) AndAlso cell.EntireRow.Hidden Then
                        ' The whole sheet row is stored so it can be hidden again at the end after
                        ' the range's rows were shown.
                        rngDic.Add(CStr(j), cell.EntireRow)
                    End If

                    ' cell.Value may come back as a number, date or string; ToString gives its
                    ' text in the current culture, and an empty cell gives Nothing through the ?.
                    ' operator. Every ranking branch parses or compares this text, not the typed
                    ' value.
                    Dim vval As String = cell.Value(Reflection.Missing.Value)?.ToString
                    ' Formula is read for every cell; for a constant it is the constant's text,
                    ' and it is written back only when IsSaveFormula is set.
                    Dim formula As String = cell.Formula?.ToString

                    ' Each cell gets a fresh 32-hex-digit GUID as its Id. For an unconditioned
                    ' column this Id is what gets written into the cell, and after the sort it is
                    ' the only way to find which model belongs to the cell's new position.
                    Dim sizeguid As String = Guid.NewGuid.ToString("N") '每一个单元格信息（合单格就是同一个ID）
                    Dim ismerge As Boolean = False

                    If cell.MergeCells Then
                        ' Within one column, a cell of a merge area reuses the Id of a model
                        ' already read from the same merge area, so the cells of a merged block in
                        ' this column share one Id. Other columns of the same block build their
                        ' own lists and so get different Ids.
                        Dim cc As CellModel = models.FirstOrDefault(Function(m) m.MerageAreaAddress = cell.MergeArea.Address(RowAbsolute:=Reflection.Missing.Value, ColumnAbsolute:=Reflection.Missing.Value, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=Reflection.Missing.Value, RelativeTo:=Reflection.Missing.Value))
                        If cc IsNot Nothing Then sizeguid = cc.Id

                        ' Only the upper-left cell of a merge area holds the value, so every cell
                        ' of the block caches that value and formula. After unmerging, each former
                        ' block cell gets the same content back and ranks the same as its
                        ' neighbours.
                        vval = cell.MergeArea.Cells(1, 1).Value?.ToString
                        formula = cell.MergeArea.Cells(1, 1).Formula?.ToString
                        ismerge = True
                    End If

                    ' MerageCount is the row count of the cell's merge area, 1 for an unmerged
                    ' cell, whose merge area is the cell itself; MerageAreaAddress is then the
                    ' cell's own address. A cell inside a three-row block gets MerageCount 3 and
                    ' the block's address, which the merge rebuilding at the end relies on.
                    Dim zcell As New CellModel With {.BeforeCellAddress = cell.Address(RowAbsolute:=Reflection.Missing.Value, ColumnAbsolute:=Reflection.Missing.Value, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=Reflection.Missing.Value, RelativeTo:=Reflection.Missing.Value), .SzValue = vval, .SzFoumal = formula _
                        , .IsMerged = ismerge, .MerageCount = cell.MergeArea.Rows.Count, .CellFormat = cell.NumberFormat _
                        , .MerageAreaAddress = cell.MergeArea.Address(RowAbsolute:=Reflection.Missing.Value, ColumnAbsolute:=Reflection.Missing.Value, ReferenceStyle:=Excel.XlReferenceStyle.xlA1, External:=Reflection.Missing.Value, RelativeTo:=Reflection.Missing.Value) _
                        , .Id = sizeguid}

                    ' Models are appended in row order, so each column's list starts in sheet
                    ' order before any ranking reorders it.
                    models.Add(zcell)

                Next

            Next

            '=============在这里将隐藏的内容显示出来，主要针对自定义列排序=============
            Waiter.ShowMsg(Days.显示隐藏内容)
            ' Only with IsHidden set are the range's rows and columns shown for the rank writes
            ' and Excel's sort. Without it, hidden rows and columns stay hidden throughout and are
            ' not recorded in rngDic.
            If SortOptions.IsHidden = True Then

                ' Showing uses the range's entire columns and rows. Only the ones recorded in
                ' rngDic are hidden again at the end.
                SortOptions.Rng.EntireColumn.Hidden = False
                SortOptions.Rng.EntireRow.Hidden = False

            End If


            ' Unmerging the whole range lets each cell take its own rank and lets Excel's sort
            ' run, since that sort rejects ranges holding merged cells of differing sizes. The
            ' cached merge addresses are used afterwards to merge again.
            SortOptions.Rng.UnMerge() '取消单元格合并--各个列

            ' Columns are taken in colDic order, which is the range's left-to-right order. A
            ' column with a condition is reranked and gets ranks written; any other column only
            ' has its Ids written.
            For j As Integer = 0 To colDic.Count - 1

                Dim colKey As String = colDic.Keys.ElementAt(j)

                ' Progress shows the column letter against the number of columns, e.g. D/4.
                Waiter.ShowMsg(ResText.FormatArray(Days.获取列的排序序号, "{0}/{1}", New Object() {colKey, colDic.Count}))

                ' osrt restarts at 0 for each column, so ranks begin at 1 in every column and are
                ' never shared across columns.
                Dim osrt As Integer = 0
                ' If the grid names one column twice, only the first condition decides its ranks.
                ' A column named by no grid row gets Nothing, skips the Select Case and keeps its
                ' read order.
                Dim cond As SortCondition = SortOptions.SortConditions.FirstOrDefault(Function(c) c.ColName = colKey)      '全局就用一个
                '====================集合存储排序信息====================
                If cond IsNot Nothing Then
                    '====================集合存储排序信息====================
                    Select Case cond.SorWay
                        Case MultiSortType.Num
                            ' Ascending numbers: empty cells take Double.MinValue when
                            ' IsEmptyCellTop asks them to lead; otherwise any text that does not
                            ' parse, empty cells included, takes Double.MaxValue and sorts last.
                            If cond.Order = SortOrder.Asc Then
                                '默认排序--倒序
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Double.MinValue
                                        Continue For
                                    End If
                                    ' VB passes the CellNum property ByRef by copying the parsed
                                    ' number back into it. On failure TryParse stores 0, which the
                                    ' next line replaces with the marker value.
                                    Dim b As Boolean = Double.TryParse(item.SzValue, item.CellNum)
                                    If Not b Then
                                        item.CellNum = Double.MaxValue
                                    End If
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             ' OrderBy sorts the column and GroupBy keeps groups
                                                                                                                                             ' in order of first appearance, so groups come out
                                                                                                                                             ' in sorted order and each takes the next osrt:
                                                                                                                                             ' dense ranks shared by equal keys. Values 5, 3, 5,
                                                                                                                                             ' 8 sort to 3, 5, 5, 8 and get ranks 1, 2, 2, 3.
                                                                                                                                             ' ToList runs the lambda at once, and the list
                                                                                                                                             ' stored back is in rank order.
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                ' Descending mirrors the ascending case: leading empties take
                                ' Double.MaxValue so OrderByDescending puts them first, and
                                ' unparsable text takes Double.MinValue so it comes last. Values
                                ' 2, x, 9 give keys 2, MinValue, 9 and ranks 2, 3, 1.
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Double.MaxValue
                                        Continue For
                                    End If
                                    Dim b As Boolean = Double.TryParse(item.SzValue, item.CellNum)
                                    If Not b Then
                                        item.CellNum = Double.MinValue
                                    End If
                                Next
                                ' Ranks are numbered along the descending order, so a larger value
                                ' gets a smaller rank. The Excel sort later is always ascending on
                                ' ranks, so the direction is carried only by how ranks are
                                ' numbered here.
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                        Case MultiSortType.Txt
                            If cond.Order = SortOrder.Asc Then
                                If SortOptions.IsCaseSensitive Then
                                    ' The key is SzTxt. LINQ orders strings with the default
                                    ' culture comparer and groups them with the default equality
                                    ' comparer, which is case-sensitive; Option Compare Text does
                                    ' not reach either, so "abc" and "ABC" get separate ranks in
                                    ' this branch.
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SzTxt).GroupBy(Function(c) c.SzTxt).SelectMany(Function(grp)
                                                                                                                                           osrt += 1
                                                                                                                                           For Each m In grp
                                                                                                                                               m.SortNum = osrt
                                                                                                                                           Next
                                                                                                                                           Return grp
                                                                                                                                       End Function).ToList()
                                Else
                                    ' Upper-casing both the ordering key and the grouping key puts
                                    ' "abc" and "ABC" into one group with one shared rank.
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SzTxt.ToUpper).GroupBy(Function(c) c.SzTxt.ToUpper).SelectMany(Function(grp)
                                                                                                                                                           osrt += 1
                                                                                                                                                           For Each m In grp
                                                                                                                                                               m.SortNum = osrt
                                                                                                                                                           Next
                                                                                                                                                           Return grp
                                                                                                                                                       End Function).ToList()
                                End If
                                '默认排序--倒序
                                If Not SortOptions.IsEmptyCellTop Then
                                    ' When empties should not lead, each empty SzValue gets rank
                                    ' Integer.MaxValue and the list is reordered by rank, so
                                    ' empties follow every text. When they should lead in
                                    ' ascending order nothing is changed, and they keep the rank
                                    ' their SzTxt key received.
                                    For Each item In colDic(colKey)
                                        If String.IsNullOrEmpty(item.SzValue) Then
                                            item.SortNum = Integer.MaxValue
                                        End If
                                    Next
                                    ' OrderBy is stable, so models of equal rank keep the order
                                    ' the ranking step gave them.
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SortNum).ToList()
                                End If
                            Else
                                If SortOptions.IsCaseSensitive Then
                                    ' Descending text ranks reverse the key order; case handling
                                    ' matches the ascending pair, with upper-casing only in the
                                    ' case-insensitive branch.
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.SzTxt).GroupBy(Function(c) c.SzTxt).SelectMany(Function(grp)
                                                                                                                                                     osrt += 1
                                                                                                                                                     For Each m In grp
                                                                                                                                                         m.SortNum = osrt
                                                                                                                                                     Next
                                                                                                                                                     Return grp
                                                                                                                                                 End Function).ToList()
                                Else
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.SzTxt.ToUpper).GroupBy(Function(c) c.SzTxt.ToUpper).SelectMany(Function(grp)
                                                                                                                                                                     osrt += 1
                                                                                                                                                                     For Each m In grp
                                                                                                                                                                         m.SortNum = osrt
                                                                                                                                                                     Next
                                                                                                                                                                     Return grp
                                                                                                                                                                 End Function).ToList()
                                End If
                                ' In descending order empties keep the rank their key gave them
                                ' unless IsEmptyCellTop is set; then they take Integer.MinValue
                                ' and the stable reorder moves them ahead of every text.
                                If SortOptions.IsEmptyCellTop Then
                                    For Each item In colDic(colKey)
                                        If String.IsNullOrEmpty(item.SzValue) Then
                                            item.SortNum = Integer.MinValue
                                        End If
                                    Next
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SortNum).ToList()
                                End If
                            End If
                        Case MultiSortType.SurnamePY
                            If cond.Order = SortOrder.Asc Then
                                If SortOptions.IsCaseSensitive Then
                                    ' Order is by the first character, then by text length, then
                                    ' by the rest of the text, and ranks group identical whole
                                    ' texts. "Li", "Liu", "Lin" share L, have lengths 2, 3, 3 and
                                    ' rests "i", "iu", "in", so Li ranks 1, Lin 2, Liu 3. Here the
                                    ' first-character key is a Char and compares by code value.
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SzTxt.FirstOrDefault).ThenBy(Function(t) t.SzTxt.Length).ThenBy(Function(t) t.SzTxt.Substring(1)).GroupBy(Function(c) c.SzTxt).SelectMany(Function(grp)
                                                                                                                                                                                                                                  osrt += 1
                                                                                                                                                                                                                                  For Each m In grp
                                                                                                                                                                                                                                      m.SortNum = osrt
                                                                                                                                                                                                                                  Next
                                                                                                                                                                                                                                  Return grp
                                                                                                                                                                                                                              End Function).ToList()
                                Else
                                    ' Case-insensitive: the first character becomes a String
                                    ' compared with the culture comparer, the remainder is
                                    ' upper-cased, and the group key is the upper-cased text, so
                                    ' "li" and "Li" share a rank.
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SzTxt.ToUpper.FirstOrDefault.ToString).ThenBy(Function(t) t.SzTxt.Length).ThenBy(Function(t) t.SzTxt.ToUpper.Substring(1)).GroupBy(Function(c) c.SzTxt.ToUpper).SelectMany(Function(grp)
                                                                                                                                                                                                                                                                   osrt += 1
                                                                                                                                                                                                                                                                   For Each m In grp
                                                                                                                                                                                                                                                                       m.SortNum = osrt
                                                                                                                                                                                                                                                                   Next
                                                                                                                                                                                                                                                                   Return grp
                                                                                                                                                                                                                                                               End Function).ToList()

                                End If
                                '默认排序--倒序
                                If Not SortOptions.IsEmptyCellTop Then
                                    ' Same empty-cell rule as the text method: empties get
                                    ' Integer.MaxValue and move to the end only when they are not
                                    ' meant to lead.
                                    For Each item In colDic(colKey)
                                        If String.IsNullOrEmpty(item.SzValue) Then
                                            item.SortNum = Integer.MaxValue
                                        End If
                                    Next
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SortNum).ToList()
                                End If
                            Else
                                If SortOptions.IsCaseSensitive Then
                                    ' Descending reverses only the first character; the length and
                                    ' remainder tie-breaks stay ascending. "Zhao", "Zhu", "Li"
                                    ' give Z, Z, L, so Zhu (length 3) ranks 1, Zhao (length 4)
                                    ' ranks 2 and Li ranks 3.
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.SzTxt.FirstOrDefault).ThenBy(Function(t) t.SzTxt.Length).ThenBy(Function(t) t.SzTxt.Substring(1)).GroupBy(Function(c) c.SzTxt).SelectMany(Function(grp)
                                                                                                                                                                                                                                            osrt += 1
                                                                                                                                                                                                                                            For Each m In grp
                                                                                                                                                                                                                                                m.SortNum = osrt
                                                                                                                                                                                                                                            Next
                                                                                                                                                                                                                                            Return grp
                                                                                                                                                                                                                                        End Function).ToList()
                                Else
                                    ' The case-insensitive descending branch upper-cases the first
                                    ' character, remainder and group key, as the ascending one
                                    ' does.
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.SzTxt.ToUpper.FirstOrDefault).ThenBy(Function(t) t.SzTxt.Length).ThenBy(Function(t) t.SzTxt.ToUpper.Substring(1)).GroupBy(Function(c) c.SzTxt.ToUpper).SelectMany(Function(grp)
                                                                                                                                                                                                                                                            osrt += 1
                                                                                                                                                                                                                                                            For Each m In grp
                                                                                                                                                                                                                                                                m.SortNum = osrt
                                                                                                                                                                                                                                                            Next
                                                                                                                                                                                                                                                            Return grp
                                                                                                                                                                                                                                                        End Function).ToList()
                                End If
                                If SortOptions.IsEmptyCellTop Then
                                    ' Leading empties take Integer.MinValue and the stable reorder
                                    ' places them before all other ranks.
                                    For Each item In colDic(colKey)
                                        If String.IsNullOrEmpty(item.SzValue) Then
                                            item.SortNum = Integer.MinValue
                                        End If
                                    Next
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SortNum).ToList()
                                End If
                            End If
                        Case MultiSortType.SurnameBH
                            If cond.Order = SortOrder.Asc Then
                                If SortOptions.IsCaseSensitive Then
                                    ' ChineseChar.GetStrokeNumber from the PinYinConverter library
                                    ' gives the stroke count of the first character. Ties go to
                                    ' that character itself, then to text length, and ranks group
                                    ' identical whole texts, so a surname starting with a 2-stroke
                                    ' character ranks ahead of one starting with a 5-stroke
                                    ' character.
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) ChineseChar.GetStrokeNumber(c.SzTxt.FirstOrDefault)).ThenBy(Function(c) c.SzTxt.FirstOrDefault).ThenBy(Function(t) t.SzTxt.Length).GroupBy(Function(c) c.SzTxt).SelectMany(Function(grp)
                                                                                                                                                                                                                                                   osrt += 1
                                                                                                                                                                                                                                                   For Each m In grp
                                                                                                                                                                                                                                                       m.SortNum = osrt
                                                                                                                                                                                                                                                   Next
                                                                                                                                                                                                                                                   Return grp
                                                                                                                                                                                                                                               End Function).ToList()
                                Else
                                    ' ToUpper changes only Latin letters before the stroke lookup.
                                    ' The first-character tie-break still uses the original case,
                                    ' while the group key is the upper-cased text.
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) ChineseChar.GetStrokeNumber(c.SzTxt.ToUpper.FirstOrDefault)).ThenBy(Function(c) c.SzTxt.FirstOrDefault).ThenBy(Function(t) t.SzTxt.Length).GroupBy(Function(c) c.SzTxt.ToUpper).SelectMany(Function(grp)
                                                                                                                                                                                                                                                                   osrt += 1
                                                                                                                                                                                                                                                                   For Each m In grp
                                                                                                                                                                                                                                                                       m.SortNum = osrt
                                                                                                                                                                                                                                                                   Next
                                                                                                                                                                                                                                                                   Return grp
                                                                                                                                                                                                                                                               End Function).ToList()
                                End If
                                If Not SortOptions.IsEmptyCellTop Then
                                    ' Empties move to the end with Integer.MaxValue only when they
                                    ' are not meant to lead; otherwise they keep their stroke
                                    ' rank.
                                    For Each item In colDic(colKey)
                                        If String.IsNullOrEmpty(item.SzValue) Then
                                            item.SortNum = Integer.MaxValue
                                        End If
                                    Next
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SortNum).ToList()
                                End If
                            Else
                                If SortOptions.IsCaseSensitive Then
                                    ' Descending reverses only the stroke count; the
                                    ' first-character and length tie-breaks stay ascending, so
                                    ' among equal stroke counts the shorter text still ranks
                                    ' first.
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) ChineseChar.GetStrokeNumber(c.SzTxt.FirstOrDefault)).ThenBy(Function(c) c.SzTxt.FirstOrDefault).ThenBy(Function(t) t.SzTxt.Length).GroupBy(Function(c) c.SzTxt).SelectMany(Function(grp)
                                                                                                                                                                                                                                                             osrt += 1
                                                                                                                                                                                                                                                             For Each m In grp
                                                                                                                                                                                                                                                                 m.SortNum = osrt
                                                                                                                                                                                                                                                             Next
                                                                                                                                                                                                                                                             Return grp
                                                                                                                                                                                                                                                         End Function).ToList()
                                Else
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) ChineseChar.GetStrokeNumber(c.SzTxt.ToUpper.FirstOrDefault)).ThenBy(Function(c) c.SzTxt.FirstOrDefault).ThenBy(Function(t) t.SzTxt.Length).GroupBy(Function(c) c.SzTxt.ToUpper).SelectMany(Function(grp)
                                                                                                                                                                                                                                                                             osrt += 1
                                                                                                                                                                                                                                                                             For Each m In grp
                                                                                                                                                                                                                                                                                 m.SortNum = osrt
                                                                                                                                                                                                                                                                             Next
                                                                                                                                                                                                                                                                             Return grp
                                                                                                                                                                                                                                                                         End Function).ToList()
                                End If
                                If SortOptions.IsEmptyCellTop Then
                                    ' Leading empties in descending order take Integer.MinValue
                                    ' and the stable reorder places them first.
                                    For Each item In colDic(colKey)
                                        If String.IsNullOrEmpty(item.SzValue) Then
                                            item.SortNum = Integer.MinValue
                                        End If
                                    Next
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SortNum).ToList()
                                End If
                            End If
                        Case MultiSortType.TxtLength
                            If cond.Order = SortOrder.Asc Then
                                ' Ascending length: leading empties get Integer.MinValue, other
                                ' empties Integer.MaxValue, and every other cell its character
                                ' count. "ab", "", "abcd" with empties not leading give 2,
                                ' MaxValue, 4 and ranks 1, 3, 2.
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    If String.IsNullOrEmpty(item.SzValue) Then
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    ' Length counts the characters of the text as read, so a
                                    ' number shown as 3.5 counts as 3 characters and a date counts
                                    ' the characters of its culture text.
                                    item.CellNum = item.SzValue.Length
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                ' Descending swaps the markers: leading empties take
                                ' Integer.MaxValue and other empties Integer.MinValue, so
                                ' OrderByDescending puts them first or last respectively.
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    If String.IsNullOrEmpty(item.SzValue) Then
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    item.CellNum = item.SzValue.Length
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If

                        Case MultiSortType.Month
                            '获取月份
                            If cond.Order = SortOrder.Asc Then
                                '默认排序--倒序
                                For Each item In colDic(colKey)
                                    ' Ascending months: leading empties take Integer.MinValue. Any
                                    ' text that IsDate rejects in the current culture, empties not
                                    ' meant to lead included, takes Integer.MaxValue and sorts
                                    ' after every date.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    If Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    ' Convert.ToDateTime parses the same text again and only the
                                    ' month, 1 to 12, is kept, so all values in March share rank
                                    ' position 3 whatever their year or day.
                                    item.CellNum = Convert.ToDateTime(item.SzValue).Month
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                ' Descending months: leading empties take Integer.MaxValue and
                                ' come first, non-dates take Integer.MinValue and come last, and
                                ' among dates month 12 ranks first.
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    If Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    item.CellNum = Convert.ToDateTime(item.SzValue).Month
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                        Case MultiSortType.Day
                            '获取日期
                            If cond.Order = SortOrder.Asc Then
                                '默认排序--倒序
                                For Each item In colDic(colKey)
                                    ' Ascending days follow the month rule: leading empties first
                                    ' with Integer.MinValue, non-dates last with Integer.MaxValue.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    If Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    ' Only the day of the month, 1 to 31, is kept, so the 5th of
                                    ' any month ranks together with every other 5th.
                                    item.CellNum = Convert.ToDateTime(item.SzValue).Day
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                ' Descending days: leading empties take Integer.MaxValue,
                                ' non-dates Integer.MinValue, so day 31 is the highest real key
                                ' and ranks first.
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    If Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    item.CellNum = Convert.ToDateTime(item.SzValue).Day
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                        Case MultiSortType.Abs
                            If cond.Order = SortOrder.Asc Then
                                For Each item In colDic(colKey)
                                    ' Ascending absolute values: leading empties take 0, the
                                    ' smallest absolute value, so they share a rank with real
                                    ' zeros. Text that does not parse takes Integer.MaxValue and
                                    ' sorts last.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = 0
                                        Continue For
                                    End If
                                    Dim b As Boolean = Double.TryParse(item.SzValue, item.CellNum)
                                    If Not b Then
                                        item.CellNum = Integer.MaxValue
                                    End If
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) Math.Abs(c.CellNum)).GroupBy(Function(c) Math.Abs(c.CellNum)).SelectMany(Function(grp)
                                                                                                                                                                 ' Both the order key and the group key use Math.Abs,
                                                                                                                                                                 ' so -3 and 3 share a rank: -3, 2, 3 give ranks 2,
                                                                                                                                                                 ' 1, 2.
                                                                                                                                                                 osrt += 1
                                                                                                                                                                 For Each m In grp
                                                                                                                                                                     m.SortNum = osrt
                                                                                                                                                                 Next
                                                                                                                                                                 Return grp
                                                                                                                                                             End Function).ToList()
                            Else
                                ' Descending absolute values: leading empties take
                                ' Integer.MaxValue and come first; unparsable text takes 0 and so
                                ' sorts at the end together with real zeros.
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    Dim b As Boolean = Double.TryParse(item.SzValue, item.CellNum)
                                    If Not b Then
                                        item.CellNum = 0
                                    End If
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) Math.Abs(c.CellNum)).GroupBy(Function(c) Math.Abs(c.CellNum)).SelectMany(Function(grp)
                                                                                                                                                                           osrt += 1
                                                                                                                                                                           For Each m In grp
                                                                                                                                                                               m.SortNum = osrt
                                                                                                                                                                           Next
                                                                                                                                                                           Return grp
                                                                                                                                                                       End Function).ToList()
                            End If
                        Case MultiSortType.OddAndEven
                            If cond.Order = SortOrder.Asc Then
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    ' Integer.TryParse accepts whole numbers only, so 2.5 or plain
                                    ' text falls to Integer.MaxValue. Even numbers then become 2
                                    ' and odd numbers 1, so ascending puts odd before even: 7, 4,
                                    ' 9 give 1, 2, 1 and ranks 1, 2, 1.
                                    Dim b As Boolean = Integer.TryParse(item.SzValue, item.CellNum)
                                    If Not b Then
                                        item.CellNum = Integer.MaxValue
                                    End If
                                    If item.CellNum Mod 2 = 0 Then item.CellNum = 2
                                    ' The guard keeps the Integer.MaxValue marker from being
                                    ' folded into 1, since Integer.MaxValue is odd.
                                    If item.CellNum <> Integer.MinValue AndAlso item.CellNum <> Integer.MaxValue AndAlso item.CellNum Mod 2 = 1 Then item.CellNum = 1
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    ' Descending parity: non-integers take Integer.MinValue and
                                    ' sort last, and leading empties take Integer.MaxValue and
                                    ' sort first. Evens become 2 and rank ahead of odds at 1: 7,
                                    ' 4, 9 give ranks 2, 1, 2.
                                    Dim b As Boolean = Integer.TryParse(item.SzValue, item.CellNum)
                                    If Not b Then
                                        item.CellNum = Integer.MinValue
                                    End If
                                    ' Both guards leave the two markers untouched so they stay at
                                    ' the ends instead of joining the parity groups.
                                    If item.CellNum <> Integer.MinValue AndAlso item.CellNum <> Integer.MaxValue AndAlso item.CellNum Mod 2 = 0 Then item.CellNum = 2
                                    If item.CellNum <> Integer.MinValue AndAlso item.CellNum <> Integer.MaxValue AndAlso item.CellNum Mod 2 = 1 Then item.CellNum = 1
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                        Case MultiSortType.EmailName
                            '其他的先排序--邮件排序
                            If cond.Order = SortOrder.Asc Then
                                If SortOptions.IsCaseSensitive Then
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c)
                                                                                If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                Return c.SzValue.Split("@"c)(1)
                                                                            End Function).GroupBy(Function(c)
                                                                                                      If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                                      Return c.SzValue.Split("@"c)(1)
                                                                                                  End Function).SelectMany(Function(grp)
                                                                                                                               osrt += 1
                                                                                                                               For Each m In grp
                                                                                                                                   m.SortNum = osrt
                                                                                                                               Next
                                                                                                                               Return grp
                                                                                                                           End Function).ToList()
                                Else
                                    colDic(colKey) = colDic(colKey).OrderBy(Function(c)
                                                                                If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                ' Case-insensitive: the domain is upper-cased for
                                                                                ' both ordering and grouping, so "a.org" and "A.ORG"
                                                                                ' share a rank.
                                                                                Return c.SzValue.Split("@"c)(1).ToUpper
                                                                            End Function).GroupBy(Function(c)
                                                                                                      If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                                      Return c.SzValue.Split("@"c)(1).ToUpper
                                                                                                  End Function).SelectMany(Function(grp)
                                                                                                                               osrt += 1
                                                                                                                               For Each m In grp
                                                                                                                                   m.SortNum = osrt
                                                                                                                               Next
                                                                                                                               Return grp
                                                                                                                           End Function).ToList()
                                End If
                                '默认排序--倒序非邮件（不是邮件，统一排序，还是排列到最后）
                                For Each item In colDic(colKey)
                                    If Not SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        item.SortNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    If Not String.IsNullOrEmpty(item.SzValue) AndAlso Not item.SzValue.Contains("@") Then
                                        item.SortNum = 2147483646 '(MAX-1)
                                        Continue For
                                    End If
                                Next
                            Else
                                If SortOptions.IsCaseSensitive Then
                                    ' In descending order the empty key ranks last, so the loop
                                    ' after this branch sets the places of empties and
                                    ' non-addresses explicitly.
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c)
                                                                                          If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                          Return c.SzValue.Split("@"c)(1)
                                                                                      End Function).GroupBy(Function(c)
                                                                                                                If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                                                Return c.SzValue.Split("@"c)(1)
                                                                                                            End Function).SelectMany(Function(grp)
                                                                                                                                         osrt += 1
                                                                                                                                         For Each m In grp
                                                                                                                                             m.SortNum = osrt
                                                                                                                                         Next
                                                                                                                                         Return grp
                                                                                                                                     End Function).ToList()
                                Else
                                    colDic(colKey) = colDic(colKey).OrderByDescending(Function(c)
                                                                                          If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                          Return c.SzValue.Split("@"c)(1).ToUpper
                                                                                      End Function).GroupBy(Function(c)
                                                                                                                If String.IsNullOrEmpty(c.SzValue) OrElse Not c.SzValue.Contains("@") Then Return ""
                                                                                                                Return c.SzValue.Split("@"c)(1).ToUpper
                                                                                                            End Function).SelectMany(Function(grp)
                                                                                                                                         osrt += 1
                                                                                                                                         For Each m In grp
                                                                                                                                             m.SortNum = osrt
                                                                                                                                         Next
                                                                                                                                         Return grp
                                                                                                                                     End Function).ToList()

                                End If
                                For Each item In colDic(colKey)
                                    ' Descending: empties lead with Integer.MinValue or trail with
                                    ' Integer.MaxValue depending on IsEmptyCellTop, and
                                    ' non-address text takes Integer.MaxValue - 1, just ahead of
                                    ' trailing empties.
                                    If String.IsNullOrEmpty(item.SzValue) Then
                                        If SortOptions.IsEmptyCellTop Then
                                            item.SortNum = Integer.MinValue
                                        Else
                                            item.SortNum = Integer.MaxValue
                                        End If
                                        Continue For
                                    End If
                                    '默认排序--倒序非邮件（不是邮件，统一排序，还是排列到最后）
                                    If Not String.IsNullOrEmpty(item.SzValue) AndAlso Not item.SzValue.Contains("@") Then
                                        item.SortNum = 2147483646 '(MAX-1)
                                        Continue For
                                    End If
                                Next
                            End If
                            ' Both directions end with one stable reorder by rank, so the list
                            ' matches the overridden ranks before they are written.
                            colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.SortNum).ToList()
                        Case MultiSortType.AppEarFre
                            '出现的次数--先计算值在整列中出现的词数，然后赋值到CellNum中，按照CellNum来排序
                            If cond.Order = SortOrder.Asc Then
                                For Each item In colDic(colKey)
                                    ' c2 is a local copy of the loop variable for the Where lambda
                                    ' to capture.
                                    Dim c2 = item
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(c2.SzValue) Then
                                        '取最小值
                                        c2.CellNum = Integer.MinValue
                                    Else
                                        ' A value's count is the number of cells in the column
                                        ' whose text equals it; under Option Compare Text this =
                                        ' ignores case and treats Nothing and an empty string as
                                        ' equal. "A", "B", "A", "a" give counts 3, 1, 3, 3. The
                                        ' whole column is scanned for every cell, so the work
                                        ' grows with the square of the row count.
                                        c2.CellNum = colDic(colKey).Where(Function(x) x.SzValue = c2.SzValue).Count
                                    End If
                                Next
                                ' Ascending counts put the rarest values first; leading empties
                                ' take Integer.MinValue and come before them, and all values with
                                ' the same count share one rank.
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                For Each item In colDic(colKey)
                                    Dim c2 = item
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(c2.SzValue) Then
                                        '取最大值
                                        c2.CellNum = Integer.MaxValue
                                    Else
                                        ' Descending counts put the most frequent values first;
                                        ' leading empties take Integer.MaxValue to come before
                                        ' them.
                                        c2.CellNum = colDic(colKey).Where(Function(x) x.SzValue = c2.SzValue).Count
                                    End If
                                Next
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                        Case MultiSortType.Week
                            '获取周天
                            If cond.Order = SortOrder.Asc Then
                                '默认排序--倒序
                                For Each item In colDic(colKey)
                                    ' Ascending weekdays: leading empties take Integer.MinValue,
                                    ' and any text IsDate rejects takes Integer.MaxValue and comes
                                    ' last.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    ElseIf Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    ' DayOfWeek numbers Sunday 0 through Saturday 6, so ascending
                                    ' order starts with Sunday and every Monday shares one rank.
                                    item.CellNum = Convert.ToDateTime(item.SzValue).DayOfWeek
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                For Each item In colDic(colKey)
                                    ' Descending weekdays: leading empties take Integer.MaxValue,
                                    ' non-dates Integer.MinValue, and Saturday (6) ranks first
                                    ' among dates.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    ElseIf Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    item.CellNum = Convert.ToDateTime(item.SzValue).DayOfWeek
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                        Case MultiSortType.Quarterly
                            '获取第几季度-1 2 3 4
                            If cond.Order = SortOrder.Asc Then
                                '默认排序--倒序
                                For Each item In colDic(colKey)
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    If Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    ' (Month + 2) \ 3 with integer division maps months 1–3 to 1,
                                    ' 4–6 to 2, 7–9 to 3 and 10–12 to 4: month 4 gives 6 \ 3 = 2
                                    ' and month 12 gives 14 \ 3 = 4.
                                    item.CellNum = (Convert.ToDateTime(item.SzValue).Month + 2) \ 3
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                For Each item In colDic(colKey)
                                    ' Descending quarters: leading empties take Integer.MaxValue,
                                    ' non-dates Integer.MinValue, so quarter 4 ranks first among
                                    ' dates.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    If Not IsDate(item.SzValue) Then
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    item.CellNum = (Convert.ToDateTime(item.SzValue).Month + 2) \ 3
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                        Case MultiSortType.CellNum
                            '合并单元格行数--不要不同单元格的行数，就那几个
                            If cond.Order = SortOrder.Asc Then
                                ' MerageCount is the row count of the merge area the cell sat in
                                ' before unmerging, 1 for a plain cell, so every cell of a
                                ' three-row block shares one rank. Empty cells get no special
                                ' placement in this method.
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.MerageCount).GroupBy(Function(c) c.MerageCount).SelectMany(Function(grp)
                                                                                                                                                     osrt += 1
                                                                                                                                                     For Each m In grp
                                                                                                                                                         m.SortNum = osrt
                                                                                                                                                     Next
                                                                                                                                                     Return grp
                                                                                                                                                 End Function).ToList()
                            Else
                                ' Descending merge counts put the tallest blocks first; plain
                                ' cells with count 1 come last.
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.MerageCount).GroupBy(Function(c) c.MerageCount).SelectMany(Function(grp)
                                                                                                                                                               osrt += 1
                                                                                                                                                               For Each m In grp
                                                                                                                                                                   m.SortNum = osrt
                                                                                                                                                               Next
                                                                                                                                                               Return grp
                                                                                                                                                           End Function).ToList()
                            End If
                        Case MultiSortType.TxtNum
                            If cond.Order = SortOrder.Asc Then
                                For Each item In colDic(colKey)
                                    ' Ascending text numbers: leading empties take
                                    ' Integer.MinValue, other empties Integer.MaxValue.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最小值
                                        item.CellNum = Integer.MinValue
                                        Continue For
                                    End If
                                    If String.IsNullOrEmpty(item.SzValue) Then
                                        item.CellNum = Integer.MaxValue
                                    Else
                                        '正则
                                        Dim numMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(item.SzValue, "\d+")
                                        ' The key is the first run of digits in the text;
                                        ' Captures(0) is that same match, and its text is
                                        ' converted to a number when stored in CellNum. "Room
                                        ' 12B7" gives 12. Text without digits takes
                                        ' Integer.MaxValue - 1, just ahead of trailing empties.
                                        If numMatch.Success Then
                                            item.CellNum = numMatch.Captures(0).Value
                                        Else
                                            item.CellNum = Integer.MaxValue - 1
                                        End If
                                    End If
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderBy(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                             osrt += 1
                                                                                                                                             For Each m In grp
                                                                                                                                                 m.SortNum = osrt
                                                                                                                                             Next
                                                                                                                                             Return grp
                                                                                                                                         End Function).ToList()
                            Else
                                For Each item In colDic(colKey)
                                    ' Descending text numbers: leading empties take
                                    ' Integer.MaxValue and come first; other empties take
                                    ' Integer.MinValue and come last.
                                    If SortOptions.IsEmptyCellTop AndAlso String.IsNullOrEmpty(item.SzValue) Then
                                        '取最大值
                                        item.CellNum = Integer.MaxValue
                                        Continue For
                                    End If
                                    If String.IsNullOrEmpty(item.SzValue) Then
                                        item.CellNum = Integer.MinValue
                                    Else
                                        '正则
                                        Dim numMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(item.SzValue, "\d+")
                                        If numMatch.Success Then
                                            item.CellNum = numMatch.Captures(0).Value
                                        Else
                                            ' Text without digits takes Integer.MinValue + 1, one
                                            ' above trailing empties, so it sorts at the end just
                                            ' before them.
                                            item.CellNum = Integer.MinValue + 1
                                        End If
                                    End If
                                Next
                                '获取相同值---全局排序
                                colDic(colKey) = colDic(colKey).OrderByDescending(Function(c) c.CellNum).GroupBy(Function(c) c.CellNum).SelectMany(Function(grp)
                                                                                                                                                       osrt += 1
                                                                                                                                                       For Each m In grp
                                                                                                                                                           m.SortNum = osrt
                                                                                                                                                       Next
                                                                                                                                                       Return grp
                                                                                                                                                   End Function).ToList()
                            End If
                    End Select
                End If
                '=======设置好集合数据============
                For Each item In colDic(colKey)
                    '写入排序号到单元格中
                    If SortOptions.SortConditions.Any(Function(c) c.ColName = colKey) Then
                        ' A conditioned column's cells now hold their ranks and the others their
                        ' Ids. From here on each cell's original value, formula and format survive
                        ' only in its model until the read-back after the sort writes them again.
                        SortOptions.Rng.Worksheet.Range(item.BeforeCellAddress).Value = item.SortNum
                    Else
                        SortOptions.Rng.Worksheet.Range(item.BeforeCellAddress).Value = item.Id
                    End If
                    ' The model's Id is also set as the cell's Range.ID, in both kinds of column.
                    SortOptions.Rng.Worksheet.Range(item.BeforeCellAddress).ID = item.Id
                Next
                '写入排序号到单元格中---不管是隐藏（取消合并不用移动），还是不隐藏，只要是排序，那么就移动--否则不移动
                If cond IsNot Nothing Then
                    Dim columnIndex = j + 1
                    ' (was: SortOptions.Rng.Columns(columnIndex).insert = Type.Missing: a value assigned to the Insert
                    ' method throws, so the sort stopped with ranks and Ids left in the cells.)
                End If
            Next

            '排序完成的新集合，结构不变，更换了顺序，然后再把格式写入
            Waiter.ShowMsg(Days.重新排序)

            '————————————按照列顺序再重新排序，排序完成在设置序号单元格,为了后面的函数恢复，需要设置序号--Start————————————
            Dim rngSort As Excel.Sort = SortOptions.Rng.Worksheet.Sort
            '缓存区域重新排序，列的先后顺序没有了，确定范围，这一定重新设置范围，不然后面的设置不生效(跟02模型设置的范围一样)
            rngSort.SortFields.Clear()
            For Each c As SortCondition In SortOptions.SortConditions
                '排序跳转的时候，设置升序，不管排序的时候是啥，按照xlAscending排序，则就一定不是降序，但是序号写入的排序值，可以在排序的过程中写入一个正序
                '排序依次乱码，都是xlSortOnValues这个参数导致的，，改为默认的，写空就可以了
                Dim indextemp = RangeHelper.LetterToInt(c.ColName)
                ' Every field is ascending on the written ranks, in grid row order, so the first
                ' grid row is the primary key. indextemp - ColIndex + 1 turns the sheet column
                ' into a position inside the range: condition E on a range starting at C gives 5 -
                ' 3 + 1 = 3.
                rngSort.SortFields.Add(SortOptions.Rng.Cells(1, indextemp - ColIndex + 1), Order:=XlSortOrder.xlAscending)
            Next
            ' SetRange covers the whole sort range, so unconditioned columns move with their rows
            ' and carry their Ids along.
            rngSort.SetRange(SortOptions.Rng)
            ' Header is xlNo because a title row, when kept apart, is already outside
            ' SortOptions.Rng.
            rngSort.Header = Microsoft.Office.Interop.Excel.XlYesNoGuess.xlNo
            ' xlSortColumns orders top to bottom, so whole rows of the range change places and no
            ' column is reordered.
            rngSort.Orientation = XlSortOrientation.xlSortColumns
            rngSort.Apply()

            '————————————按照列顺序再重新排序--End————————————
            Dim resList As List(Of CellModel) = Nothing

            ' Each column is read back after the sort: the rank or Id now in each cell leads to an
            ' unplaced model of that column, whose saved content is written into the cell and
            ' whose new position is recorded.
            For k As Integer = 1 To ColCount
                '\\\\\\\\\\\\\\\\\\\\\重新设置索引\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
                '（空行还那个空行，没有更换，所以索引还是刚开始的索引，现在更换了ID，所以无法找哪些），替换字典信息，对应的集合修改，不用增加key，直接修改key值就可以了，不要增加key,直接修改，防止重复
                Dim letter As String = RangeHelper.IntToLetter(SortOptions.Rng.Cells(1, k).Column)
                Waiter.ShowMsg(ResText.FormatArray(Days.写入排序号, "{0}/{1}", New Object() {letter, ColCount}))

                '\\\\\\\\\\\\\\\\\\\\\重新设置索引End\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
                Dim resDic As Dictionary(Of String, List(Of CellModel))
                Dim rowNeed = colDic(letter)
                If rowNeed Is Nothing Then Continue For '没有数据直接返回

                If SortOptions.SortConditions.Any(Function(c) c.ColName = letter) Then
                    ' For a conditioned column the lookup key is the rank as text, and models
                    ' sharing a rank are taken in list order, which is rank order. For other
                    ' columns the key is the Id, shared only by the cells of one merged block
                    ' within the column.
                    resDic = rowNeed.Where(Function(s) String.IsNullOrEmpty(s.AfterCellAddress)).GroupBy(Function(s) s.SortNum).ToDictionary(Function(g) g.Key.ToString, Function(g) g.ToList())
                Else
                    resDic = rowNeed.Where(Function(s) String.IsNullOrEmpty(s.AfterCellAddress)).GroupBy(Function(s) s.Id).ToDictionary(Function(g) g.Key.ToString, Function(g) g.ToList())
                End If


                For r As Integer = 1 To RowCount

                    Dim c1 As Excel.Range = CType(SortOptions.Rng.Cells(r, k), Excel.Range)

                    '现在的ID值改变了，所以根据单元格范围起始位置来找--列的范围
                    Dim cellText = c1.Value(Reflection.Missing.Value).ToString()
                    ' A cell that keeps a date number format reads a written rank back as a date,
                    ' so its text is turned into the OLE Automation serial to match the SortNum
                    ' key; rank 3 in such a cell reads as a date, and ToOADate gives 3 again.
                    If IsDate(cellText) Then
                        cellText = CStr(Convert.ToDateTime(cellText).ToOADate)

                    End If
                    ' A key with no entry leaves the cell holding its rank or Id; a found key
                    ' hands over the first model with that key that has not been placed yet.
                    If resDic.TryGetValue(cellText, resList) Then
                        '成功获取到值
                        Dim model As CellModel = resList.FirstOrDefault(Function(m) String.IsNullOrEmpty(m.AfterCellAddress))
                        If model IsNot Nothing Then
                            ' Filling AfterCellAddress marks the model as placed so a shared rank
                            ' or Id goes to the next model for the next row; AfterCellRow and
                            ' AfterCellCol feed the merge rebuilding below.
                            model.AfterCellAddress = c1.Address(RowAbsolute:=Reflection.Missing.Value, ColumnAbsolute:=Reflection.Missing.Value, ReferenceStyle:=XlReferenceStyle.xlA1, External:=Reflection.Missing.Value, RelativeTo:=Reflection.Missing.Value)
                            model.AfterCellRow = c1.Row
                            model.AfterCellCol = c1.Column

                            '写入排序号到单元格中
                            c1.Value = model.SzValue
                            ' The saved number format goes back after the value, so the restored
                            ' value shows in its original format.
                            c1.NumberFormat = model.CellFormat
                            ' With IsSaveFormula set, the saved Formula replaces the value just
                            ' written, so formula cells are rebuilt as formulas; without it, a
                            ' formula cell keeps only the value it showed when read.
                            If SortOptions.IsSaveFormula Then
                                c1.Formula = model.SzFoumal
                            End If

                        End If
                    End If
                Next
            Next

            '=========================================写入到单元格中更新后的ID=========================

            '新读取数据到缓存变量中，我们修改缓存的数据，只是改变wz字段，最后在写入到单元格中
            For Each item As KeyValuePair(Of String, List(Of CellModel)) In colDic
                ' Vertical merges are rebuilt per column: models from the same old merge area are
                ' ordered by their new row and split into runs of consecutive rows.
                Waiter.ShowMsg(ResText.FormatArray(Days.合并序号, "{0}/{1}", New Object() {item.Key, colDic.Count}))

                ' Only merged models take part, grouped by their old merge area; a block with a
                ' single cell in this column is skipped.
                For Each tt As IGrouping(Of String, CellModel) In item.Value.Where(Function(s) s.IsMerged).GroupBy(Function(model) model.MerageAreaAddress)
                    If Not (tt.Count > 1) Then Continue For
                    Dim tmp = tt.OrderBy(Function(m) m.AfterCellRow).ToList()
                    ' Index minus row stays constant along a run of consecutive rows: rows 5, 6,
                    ' 7, 10 at indexes 0, 1, 2, 3 give -5, -5, -5, -7, so the runs are 5–7 and 10.
                    Dim ltmp2 = tmp.Select(Function(n, i) New With {.Num = n, .Group = i - n.AfterCellRow}).GroupBy(Function(n) n.Group)

                    Dim lstb2 = ltmp2.Select(Function(g) g.Select(Function(x) x.Num).ToList()).ToList()

                    For Each sitem In lstb2
                        ' A run of one cell stays unmerged; a longer run is merged from its first
                        ' to its last new address, and Excel keeps the upper-left value.
                        If Not (sitem.Count > 1) Then Continue For
                        GLB.xlApp.DisplayAlerts = False
                        SortOptions.Rng.Worksheet.Range(sitem.FirstOrDefault.AfterCellAddress & ":" & sitem.LastOrDefault.AfterCellAddress).Merge(Reflection.Missing.Value)
                    Next

                Next
            Next
            '\\\\\\\\\\\\\\\\\\\\\\\\\重新设置合并单元格\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\
            '新读取数据到缓存变量中，我们修改缓存的数据，只是改变wz字段，最后在写入到单元格中
            Dim godic = colDic.SelectMany(Function(pair) pair.Value).ToList()


            ' Horizontal merges: merged models from all columns are grouped by old merge area
            ' joined with their new row, so each group holds the cells of one block that landed on
            ' the same row.
            Dim ccolMsw = godic.Where(Function(w) w.IsMerged).GroupBy(Function(model) model.MerageAreaAddress & model.AfterCellRow)


            Dim groupNo As Integer = 0
            For Each c As IGrouping(Of String, CellModel) In ccolMsw
                groupNo += 1
                ' Progress shows the group number against the group count.
                Waiter.ShowMsg(ResText.FormatArray(Days.取消和合并, "{0}/{1}", New Object() {groupNo, ccolMsw.Count}))
                ' A group with one cell has nothing to join sideways.
                If Not (c.Count > 1) Then Continue For
                Dim lsts = c.OrderBy(Function(m) m.AfterCellCol).ToList()

                Dim scell = SortOptions.Rng.Worksheet.Range(lsts.FirstOrDefault.AfterCellAddress)
                ' A first cell whose merge area already spans more than one column is left as it
                ' is.
                If scell.MergeArea.Columns.Count > 1 Then Continue For
                ' scell moves along its row to the old block's first column and ecell spans the
                ' old block's column count: cells of a block C3:E4 that now sit on row 9 are
                ' merged as C9:E9.
                scell = scell.Offset(0, SortOptions.Rng.Worksheet.Range(lsts.FirstOrDefault.MerageAreaAddress).Column - scell.Column)
                Dim ecell = scell.Offset(0, SortOptions.Rng.Worksheet.Range(lsts.FirstOrDefault.MerageAreaAddress).Columns.Count - 1)

                GLB.xlApp.DisplayAlerts = False
                SortOptions.Rng.Worksheet.Range(scell, ecell).Merge(Reflection.Missing.Value)
            Next

            If SortOptions.IsHidden Then
                For Each item In rngDic
                    ' Only the rows and columns recorded while reading are hidden again; rows or
                    ' columns of the range that were visible before stay visible.
                    item.Value.Hidden = True
                Next
            End If

            ' Borders go on the sort range only, so a title row left out of it gets none.
            If SortOptions.IsAddBorder Then SortOptions.Rng.Borders.LineStyle = XlLineStyle.xlContinuous

        Catch ex As Exception
            ' The error is logged and shown. While a model is still unplaced, the range holds ranks
            ' and Ids and each cell's formula or constant and number format are kept only in its
            ' model, so every cell read is put back from its model where it stood before the sort,
            ' and its merge area merged again (a cell refusing its old content keeps what it
            ' holds). Finally still restores the application, and Me.Close at 1073 still runs.
            Log.Err(ex.ToString + vbCrLf + ex.StackTrace)
            If colDic.Values.Any(Function(l) l.Any(Function(m) String.IsNullOrEmpty(m.AfterCellAddress))) Then
                For Each m As CellModel In colDic.Values.SelectMany(Function(l) l)
                    Try
                        Dim bc As Excel.Range = NeedRng.Worksheet.Range(m.BeforeCellAddress)
                        bc.NumberFormat = m.CellFormat
                        bc.Formula = m.SzFoumal
                        If m.IsMerged Then NeedRng.Worksheet.Range(m.MerageAreaAddress).Merge()
                    Catch
                    End Try
                Next
            End If
            ' The message is shown after the restore loop has run, and Finally still follows.
            Task.MSGTT(ex.Message, MsgBoxStyle.Exclamation)
        Finally
            ' Backup_DoOK runs after success, a caught failure and the early exit alike.
            Backup.Backup_DoOK(Days.排序)
            Me.Activate()


            ' Screen updating and alerts come back on even when the sort failed part way.
            GLB.xlApp.ScreenUpdating = True
            GLB.xlApp.DisplayAlerts = True

            ' A new SortModel carrying only the check-box flags replaces SortOptions, so the
            ' conditions added and the range set in this run stay with the discarded object and do
            ' not join the next click's conditions.
            SortOptions = New SortModel With {
        .IsCaseSensitive = Check_Case.Checked,
        .IsSaveFormula = Check_Formula.Checked,
        .IsEmptyCellTop = Check_blank.Checked,
        .IsAddBorder = cbBorder.Checked,
        .IsHidden = cbHidden.Checked
    }
            Waiter.CloseForm()
        End Try

        ' Reached after Finally both on success and after a caught failure; the early Exit Sub for
        ' an empty grid skips it.
        Me.Close()
    End Sub

End Class
End Namespace
