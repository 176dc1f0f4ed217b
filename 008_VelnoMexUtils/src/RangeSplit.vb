' Splits an Excel range into pieces of at most 100000 cells and then narrows those pieces by cell
' type. The constructor splits each area of the source: small areas stay whole, wide ones are cut
' into column groups, and tall ones into single-column chunks of 100000 rows.
' SplitVisbleAndHidden, Extract and Remove each read the current RangeList and replace it with a
' new list, so each call narrows the result of the previous one. They find matching cells through
' GetFoldererRange, which uses SpecialCells, or through CheckSinge for a single cell. When
' LimitBlockCount is positive, a step whose piece count would pass it stops early and sets
' IsMoreThanLimitBlock.
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex.Utils
Public Class RangeSplit
    ''' <summary>
    ''' Set once by the constructor and read only by DivideRange.
    ''' </summary>
    Private SrcRange As Range = Nothing

    ''' <summary>
    ''' SplitVisbleAndHidden, Extract and Remove assign a new list here instead of editing this one,
    ''' so a list obtained from RangeList earlier keeps the old pieces.
    ''' </summary>
    Private _rangeList As New List(Of Range)

    Public ReadOnly Property RangeList As List(Of Range)
        Get
            Return _rangeList
        End Get
    End Property
    ''' <summary>
    ''' Zero or negative means no limit; every limit check below is skipped unless this is greater
    ''' than zero.
    ''' </summary>
    Private LimitBlockCount As Integer = 0

    ''' <summary>
    ''' Set to True by whichever step passed the limit, and never reset to False by this class.
    ''' </summary>
    Private _isMoreThanLimitBlock As Boolean = False

    Public ReadOnly Property IsMoreThanLimitBlock As Boolean
        Get
            Return _isMoreThanLimitBlock
        End Get
    End Property

    ''' <summary>
    ''' 构造函数
    ''' </summary>
    ''' <param name="_tar">原始区域，可以只限于1列</param>
    Public Sub New(_tar As Range, Optional limitBlockCount As Integer = 0)
        ' The split runs at once, so RangeList is filled as soon as the object exists.
        SrcRange = _tar
        Me.LimitBlockCount = limitBlockCount
        DivideRange()
    End Sub

    Private Function DivideRange() As Boolean
        ' An empty list is left when the source is Nothing.
        RangeList.Clear()
        If SrcRange Is Nothing Then Return False

        ' Each contiguous area is split on its own and appended, so limit checks in later areas
        ' count pieces already added by earlier ones.
        Dim areasCount As Integer = SrcRange.Areas.Count
        For ai As Integer = 1 To areasCount
            Dim a As Range = SrcRange.Areas(ai)
            ' The result is ignored, so a limit breach in one area does not stop later areas, and
            ' areas of at most 100000 cells are still added without a limit check.
            DivideSingleColumn(a)
        Next

        Return False
    End Function

    ''' <summary>
    ''' 按照行数分割
    ''' </summary>
    ''' <returns></returns>
    Private Function DivideSingleColumn(c As Range) As Boolean
        Try
            ' CountLarge is used because Count can overflow on very large ranges. An area this
            ' small becomes one piece unchanged.
            If c.CountLarge <= 100000 Then
                RangeList.Add(c)
                Return True
            End If

            Dim rowCount As Integer = c.Rows.Count
            Dim colCount As Integer = c.Columns.Count
            ' Fewer than 100000 rows: cut into groups of whole columns. Example: 30000 rows by 10
            ' columns gives colSpPer = 3 and BlkCnt = 3 plus 1 for the remainder, which is 4
            ' blocks starting at columns 1, 4, 7 and 10.
            If rowCount < 100000 Then
                ' Math.Floor returns Double, which is narrowed to Integer here. rowCount is at
                ' least 1, since a range this large has rows.
                Dim colSpPer As Integer = Math.Floor(100000 / rowCount)    '每个分片包含的col数
                Dim BlkCnt As Integer = Math.Floor(colCount / colSpPer)
                If colCount Mod colSpPer <> 0 Then BlkCnt = BlkCnt + 1
                ' The check runs before anything is added, so on a breach this area adds nothing.
                If Me.LimitBlockCount > 0 Then
                    If RangeList.Count + BlkCnt > Me.LimitBlockCount Then
                        _isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
                Dim t As Integer = 0

                For ci As Integer = 0 To BlkCnt - 1
                    t = ci * colSpPer + 1

                    ' fd is the number of columns left from this block's start, and it narrows the
                    ' last block. In the example, block 3 has fd = 10 - 9 = 1, so its width is 1.
                    Dim fd As Integer = colCount - (ci * colSpPer)
                    Dim f As Integer = colSpPer
                    If f > fd Then f = fd
                    ' Cells is relative to the area's top-left cell, so t counts columns within
                    ' the area, not on the sheet.
                    Dim evRng As Range = c.Cells(1, t).Resize(rowCount, f)
                    RangeList.Add(evRng)
                Next
                Return True
            ElseIf rowCount >= 100000 Then
                '所在列已超过10W行，按行分
                Dim rowKuai As Integer = Math.Floor(rowCount / 100000)
                ' Ceiling division. Example: 250000 rows gives 2 full chunks plus a remainder, so
                ' rowKuai = 3.
                If rowCount Mod 100000 <> 0 Then
                    rowKuai = rowKuai + 1
                End If
                ' Each column yields rowKuai pieces. With 2 columns of 250000 rows, that is 6
                ' pieces added to the existing count.
                If Me.LimitBlockCount > 0 Then
                    If RangeList.Count + colCount * rowKuai > Me.LimitBlockCount Then
                        _isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
                ' Tall areas are cut into single-column pieces, so every piece has one column and
                ' at most 100000 rows.
                For i As Integer = 1 To colCount
                    Dim hBgn As Integer = 0 '累计使用的行
                    For j As Integer = 1 To rowKuai
                        Dim hLen As Integer = 100000
                        ' The last chunk shrinks to the rows that remain. In the example, the
                        ' third chunk is 250000 - 200000 = 50000 rows.
                        If hLen > (rowCount - hBgn) Then
                            hLen = rowCount - hBgn
                            If hLen = 0 Then
                                Exit For
                            End If
                        End If
                        Dim rng As Range = c.Cells(hBgn + 1, i).Resize(hLen, 1)
                        Me.RangeList.Add(rng)
                        ' hBgn is the number of rows already used in this column and gives the
                        ' offset of the next chunk.
                        hBgn = hBgn + hLen
                    Next
                Next
                Return True
            End If
        Catch ex As Exception
            ' Errors are logged and give False. Pieces added before the failure stay in RangeList.
            Log.Err("DivideSingleColumn Err:" & ex.Message)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' 前置过程，先将各列分为可见区域与隐藏区域，用于处理得到分隔后的区域都包含在一个单元格中的情况
    ''' </summary>
    ''' <returns>分解后的片</returns>
    Public Function SplitVisbleAndHidden() As Boolean
        ' Results go into a separate list, so a limit breach or an error leaves RangeList as it
        ' was.
        Dim tmpLst As New List(Of Range)
        Try
            For i = 1 To RangeList.Count()
                Dim c = RangeList(i - 1)
                ' Each piece is replaced by its visible areas followed by its hidden areas, so
                ' cell order within the list follows that grouping.
                Dim visLst = GetFoldererRange(c, CellType.VisibleCell)
                If visLst IsNot Nothing AndAlso visLst.Count > 0 Then
                    tmpLst.AddRange(visLst)
                End If
                ' The limit is checked after each addition, so the method stops as soon as the
                ' count passes it.
                If Me.LimitBlockCount > 0 Then
                    If tmpLst.Count > Me.LimitBlockCount Then
                        _isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
                Dim undVisLst = GetFoldererRange(c, CellType.HiddenCell)
                If undVisLst IsNot Nothing AndAlso undVisLst.Count > 0 Then
                    tmpLst.AddRange(undVisLst)
                End If
                If Me.LimitBlockCount > 0 Then
                    If tmpLst.Count > Me.LimitBlockCount Then
                        _isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
            Next
            ' The new list is assigned only when every piece has been handled.
            _rangeList = tmpLst
        Catch ex As Exception
            Log.Err(ex.Message & " trace : " & ex.StackTrace)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 提取符合条件的范围
    ''' </summary>
    ''' <param name="condType"></param>
    ''' <param name="cellTypes"></param>
    ''' <returns></returns>
    Public Function Extract(condType As CondType, ParamArray cellTypes() As CellType) As Boolean
        ' Entries equal to zero are skipped. If all entries are skipped, the list overload gets an
        ' empty list and returns False without changing RangeList.
        Dim typeLst As New List(Of CellType)
        If cellTypes IsNot Nothing AndAlso cellTypes.Count > 0 Then
            For Each t In cellTypes
                If t = 0 Then Continue For
                typeLst.Add(t)
            Next
        End If

        Return Extract(condType, typeLst)
    End Function

    ''' <summary>
    ''' 提取符合条件的范围
    ''' </summary>
    ''' <param name="condType"></param>
    ''' <param name="typeLst"></param>
    ''' <returns></returns>
    Public Function Extract(condType As CondType, typeLst As List(Of CellType)) As Boolean
        ' With no types there is nothing to match, so RangeList stays unchanged.
        If typeLst Is Nothing OrElse typeLst.Count = 0 Then Return False
        Dim newRangeLst As New List(Of Range)
        Try
            Dim j = RangeList.Count
            For i = 1 To j

                Dim c As Range = RangeList(i - 1)
                Dim condRange As Range = Nothing
                ' The matches for each type are folded into condRange, one type at a time, using
                ' the chosen condition.
                For Each t In typeLst
                    Dim s = GetFoldererRange(c, t)

                    Dim sRange As Range = Nothing
                    If s IsNot Nothing AndAlso s.Count > 0 Then
                        ' The areas found for one type are joined into a single Range, so
                        ' Intersect and Union can combine it with other types.
                        sRange = RangeMergeHelper.UnionRange(s)
                    End If
                    ' The first type seeds the result. Under OrCond, a first type with no matches
                    ' leaves condRange Nothing, so the next type seeds it instead.
                    If condRange Is Nothing Then
                        condRange = sRange
                    Else
                        If condType = CondType.AndCond Then
                            If sRange Is Nothing Then
                                condRange = Nothing
                            Else
                                ' Application.Intersect returns Nothing when the ranges do not
                                ' overlap, which ends the loop at the AndCond check below.
                                condRange = c.Application.Intersect(condRange, sRange)
                            End If
                        ElseIf condType = CondType.OrCond Then
                            If sRange Is Nothing Then
                                Continue For
                            End If
                            condRange = c.Application.Union(condRange, sRange)
                        End If
                    End If
                    ' Under AndCond, once no cell matches, later types cannot add cells, so the
                    ' loop stops.
                    If condType = CondType.AndCond AndAlso condRange Is Nothing Then Exit For
                Next
                ' Each area of the match becomes its own piece, so one piece can turn into
                ' several, and a piece with no match adds nothing.
                If condRange IsNot Nothing Then
                    For Each a As Range In condRange.Areas
                        newRangeLst.Add(a)
                    Next
                End If
                ' The limit is checked after each source piece, and RangeList is kept unchanged if
                ' it is passed.
                If Me.LimitBlockCount > 0 Then
                    If newRangeLst.Count > Me.LimitBlockCount Then
                        _isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
            Next
            ' Pieces are replaced only after every source piece has been handled.
            _rangeList = newRangeLst
        Catch ex As Exception
            Log.Err(ex.Message & " trace : " & ex.StackTrace)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' 移除符合条件的范围
    ''' </summary>
    ''' <param name="condType"></param>
    ''' <param name="cellTypes"></param>
    ''' <returns></returns>
    Public Function Remove(condType As CondType, ParamArray cellTypes() As CellType) As Boolean
        Dim typeLst As New List(Of CellType)
        If cellTypes IsNot Nothing AndAlso cellTypes.Count > 0 Then
            For Each t In cellTypes
                If t = 0 Then Continue For
                typeLst.Add(t)
            Next
        End If

        Return Remove(condType, typeLst)
    End Function

    ''' <summary>
    ''' 移除符合条件的范围
    ''' </summary>
    ''' <param name="condType"></param>
    ''' <param name="typeLst"></param>
    ''' <returns></returns>
    Public Function Remove(condType As CondType, typeLst As List(Of CellType)) As Boolean
        ' Same guard as Extract: with no types, RangeList stays as it was.
        If typeLst Is Nothing OrElse typeLst.Count = 0 Then Return False
        Dim newRangeLst As New List(Of Range)
        Try
            Dim j = RangeList.Count
            For i = 1 To j
                '计算（以及原始区域中）满足特定条件的区域，以及区域内不包含满足条件的区域
                Dim c As Range = RangeList(i - 1)
                ' Matching cells are found with the same fold as in Extract, then taken out of the
                ' piece below.
                Dim condRange As Range = Nothing
                For Each t In typeLst
                    Dim s = GetFoldererRange(c, t)
                    Dim sRange As Range = Nothing
                    If s IsNot Nothing AndAlso s.Count > 0 Then
                        sRange = RangeMergeHelper.UnionRange(s)
                    End If
                    If condRange Is Nothing Then
                        condRange = sRange
                    Else
                        If condType = CondType.AndCond Then
                            If sRange Is Nothing Then
                                condRange = Nothing
                            Else
                                condRange = c.Application.Intersect(condRange, sRange)
                            End If
                        ElseIf condType = CondType.OrCond Then
                            If sRange Is Nothing Then
                                Continue For
                            End If
                            condRange = c.Application.Union(condRange, sRange)
                        End If
                    End If
                    If condType = CondType.AndCond AndAlso condRange Is Nothing Then Exit For
                Next
                Dim reSet As List(Of Range)
                If condRange IsNot Nothing Then
                    ' InverseRange gives the parts of c outside the matched cells. If the whole
                    ' piece matched, no parts come back and the piece is dropped.
                    reSet = RangeMergeHelper.InverseRange(c, condRange)
                    If reSet IsNot Nothing AndAlso reSet.Count > 0 Then
                        newRangeLst.AddRange(reSet)
                    End If
                Else
                    If condRange Is Nothing Then
                        ' A piece with no matching cells is kept whole.
                        newRangeLst.Add(c)
                    End If
                End If
                ' The limit is checked after each source piece. On a breach, the method returns
                ' without replacing RangeList.
                If Me.LimitBlockCount > 0 Then
                    If newRangeLst.Count > Me.LimitBlockCount Then
                        _isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
            Next
            _rangeList = newRangeLst
        Catch ex As Exception
            Log.Err(ex.Message & " trace : " & ex.StackTrace)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Returns the areas of c that match t. The list is empty when c is Nothing, when nothing
    ''' matches, or when SpecialCells fails.
    ''' </summary>
    Private Function GetFoldererRange(c As Range, t As CellType) As List(Of Range)
        Dim resLst As New List(Of Range)
        Dim tar As Range = Nothing
        If c Is Nothing Then Return resLst
        ' A single cell is tested directly, because SpecialCells on one cell searches the sheet's
        ' used range instead of that cell.
        If c.CountLarge = 1 Then
            Dim tarr = CheckSinge(c, t)
            If tarr IsNot Nothing Then resLst.Add(c)
            Return resLst
        End If
        Try
            Select Case t
                Case CellType.BlankCell
                    ' SpecialCells raises an error when no cell matches. The Catch below leaves
                    ' tar as Nothing, so an empty list comes back.
                    tar = c.SpecialCells(XlCellType.xlCellTypeBlanks)
                Case CellType.VisibleCell
                    tar = c.SpecialCells(XlCellType.xlCellTypeVisible)
                Case CellType.HiddenCell
                    Try
                        ' Hidden cells are the piece minus its visible cells. If there are no
                        ' visible cells, SpecialCells raises an error and the whole piece counts
                        ' as hidden.
                        tar = c.SpecialCells(XlCellType.xlCellTypeVisible)
                        Return RangeMergeHelper.InverseRange(c, tar)
                    Catch ex As Exception
                        tar = c
                    End Try
                Case CellType.CommentCell
                    tar = c.SpecialCells(XlCellType.xlCellTypeComments)
                Case CellType.Constant
                    ' The xlSpecialCellsValue flags are added together to match constants of every
                    ' value kind at once.
                    tar = c.SpecialCells(XlCellType.xlCellTypeConstants, XlSpecialCellsValue.xlNumbers + XlSpecialCellsValue.xlTextValues + XlSpecialCellsValue.xlLogical + XlSpecialCellsValue.xlErrors)
                Case CellType.Constant_Logic
                    tar = c.SpecialCells(XlCellType.xlCellTypeConstants, XlSpecialCellsValue.xlLogical)
                Case CellType.Constant_Text
                    tar = c.SpecialCells(XlCellType.xlCellTypeConstants, XlSpecialCellsValue.xlTextValues)
                Case CellType.Constant_Number
                    tar = c.SpecialCells(XlCellType.xlCellTypeConstants, XlSpecialCellsValue.xlNumbers)
                Case CellType.Constant_Error
                    tar = c.SpecialCells(XlCellType.xlCellTypeConstants, XlSpecialCellsValue.xlErrors)
                Case CellType.Formula
                    tar = c.SpecialCells(XlCellType.xlCellTypeFormulas, XlSpecialCellsValue.xlNumbers + XlSpecialCellsValue.xlTextValues + XlSpecialCellsValue.xlLogical + XlSpecialCellsValue.xlErrors)
                Case CellType.Formula_Logic
                    tar = c.SpecialCells(XlCellType.xlCellTypeFormulas, XlSpecialCellsValue.xlLogical)
                Case CellType.Formula_Text
                    tar = c.SpecialCells(XlCellType.xlCellTypeFormulas, XlSpecialCellsValue.xlTextValues)
                Case CellType.Formula_Number
                    tar = c.SpecialCells(XlCellType.xlCellTypeFormulas, XlSpecialCellsValue.xlNumbers)
                Case CellType.Formula_Error
                    tar = c.SpecialCells(XlCellType.xlCellTypeFormulas, XlSpecialCellsValue.xlErrors)
            End Select
        Catch ex As Exception
        End Try
        ' Each area of the match becomes one list entry.
        If tar IsNot Nothing Then
            For Each a As Range In tar.Areas
                resLst.Add(a)
            Next
        End If
        Return resLst
    End Function

    ''' <summary>
    ''' 如果只有一个Cell时使用此函数
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="t"></param>
    ''' <returns></returns>
    Private Function CheckSinge(c As Range, t As CellType) As Range
        ' Returns c when the one cell matches t, and Nothing otherwise. A range of more than one
        ' cell is returned unchecked.
        If c Is Nothing Then Return Nothing
        If c.CountLarge > 1 Then Return c
        Dim curApp As Application = c.Application
        Select Case t
            Case CellType.BlankCell
                ' CountBlank on one cell gives 1 exactly when Excel treats that cell as blank.
                If curApp.WorksheetFunction.CountBlank(c) = 1 Then Return c
            Case CellType.VisibleCell
                ' A cell is visible only when both its row and its column are shown, and hidden
                ' when either one is hidden.
                If c.EntireRow.Hidden = False And c.EntireColumn.Hidden = False Then Return c
            Case CellType.HiddenCell
                If c.EntireRow.Hidden = True Or c.EntireColumn.Hidden = True Then Return c
            Case CellType.CommentCell
                If c.Comment IsNot Nothing Then Return c
            Case CellType.Constant
                If c.HasFormula = False Then
                    ' A constant is a non-formula cell whose value is present and not an empty
                    ' string.
                    Dim tmp = c.Value
                    If tmp IsNot Nothing AndAlso tmp.ToString.Length > 0 Then Return c
                End If
            Case CellType.Constant_Logic
                If c.HasFormula = False Then
                    Dim tmp = c.Value
                    If tmp IsNot Nothing AndAlso tmp.GetType.Equals(GetType(Boolean)) Then Return c
                End If
            Case CellType.Constant_Text
                If c.HasFormula = False Then
                    Dim tmp = c.Value
                    If tmp IsNot Nothing AndAlso tmp.GetType.Equals(GetType(String)) Then Return c
                End If
            Case CellType.Constant_Number
                If c.HasFormula = False Then
                    Dim tmp = c.Value
                    ' Numbers come back through interop as Double, so a cell whose Value is a Date
                    ' does not match here.
                    If tmp IsNot Nothing AndAlso tmp.GetType.Equals(GetType(Double)) Then Return c
                End If
            Case CellType.Constant_Error
                If c.HasFormula = False Then
                    Dim tmp = c.Value
                    ' ExcelErrorHelper.IsError decides whether the stored value counts as an
                    ' error.
                    If ExcelErrorHelper.IsError(tmp) Then Return c
                End If
            Case CellType.Formula
                ' Any formula matches, whatever its result type.
                If c.HasFormula = True Then Return c
            Case CellType.Formula_Logic
                If c.HasFormula = True Then
                    Dim tmp = c.Value
                    If tmp IsNot Nothing AndAlso tmp.GetType.Equals(GetType(Boolean)) Then Return c
                End If
            Case CellType.Formula_Text
                If c.HasFormula = True Then
                    Dim tmp = c.Value
                    If tmp IsNot Nothing AndAlso tmp.GetType.Equals(GetType(String)) Then Return c
                End If
            Case CellType.Formula_Number
                If c.HasFormula = True Then
                    Dim tmp = c.Value
                    If tmp IsNot Nothing AndAlso tmp.GetType.Equals(GetType(Double)) Then Return c
                End If
            Case CellType.Formula_Error
                If c.HasFormula = True Then
                    Dim tmp = c.Value
                    If ExcelErrorHelper.IsError(tmp) Then Return c
                End If
        End Select
        ' Reached when the cell fails its type's test, or when t has no case above.
        Return Nothing
    End Function

End Class
End Namespace
