' Maps an Excel selection that may span several separate areas onto its smallest enclosing
' rectangle, so the values can be held in one 1-based array and copied to another position. The
' constructor or a Read overload sets the selection. CalcRectRange then fixes the rectangle and
' its size, and SumSelectionCount builds a 0/1 flag matrix that marks which rectangle cells belong
' to the selection. SetFlag, RemoveSelectionFlag and SetMergeCellsFlag edit those flags. Write and
' GetWriteFlagRangeLst turn the cells flagged 1 back into ranges and shift them to a target by the
' offset between top-left corners.
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex.Utils
''' <summary>
''' Every relative row and column index used by the members below is 1-based and counts from the
''' top-left cell of rectRange.
''' </summary>
Public Class MultiAreaDatar
    Inherits ReportAreaDatar


#Region "字段定义"

    ''' <summary>
    ''' Current selection, possibly with several areas; every read replaces it.
    ''' </summary>
    Private selectionRange As Excel.Range = Nothing
    Private selectedAreaCount As Integer = 0
    ''' <summary>
    ''' Smallest rectangle enclosing all selection areas; its top-left cell is the origin of every
    ''' relative index.
    ''' </summary>
    Public rectRange As Excel.Range = Nothing

    ''' <summary>
    ''' Values of the whole rectangle, including cells outside the selection, indexed from (1,1);
    ''' row 0 and column 0 stay unused.
    ''' </summary>
    Public rectData As Object(,) = Nothing
    ''' <summary>
    ''' Row and column counts of rectRange, updated only when a rectangle exists.
    ''' </summary>
    Public rows As Integer = 0
    Public cols As Integer = 0
    ''' <summary>
    ''' One entry per rectangle cell, 1 when the cell counts as selected and 0 otherwise; sized
    ''' (rows, cols) and used from index 1.
    ''' </summary>
    Private selectRangeFlag(,) As Integer
    ''' <summary>
    ''' Number of distinct selected cells; a cell shared by overlapping areas is counted once.
    ''' </summary>
    Private _selectionCellsCount As Long = 0
    Public ReadOnly Property SelectionCellsCount As Long
        Get
            Return _selectionCellsCount
        End Get
    End Property


    ''' <summary>
    ''' Merged areas of the selection, filled on demand by SetMergeCellsFlag and cleared by
    ''' CoreRead.
    ''' </summary>
    Private mergeCellList As List(Of Excel.Range) = Nothing
    ''' <summary>
    ''' Caches for the report overrides, filled on first use and cleared by CoreRead so they follow
    ''' the new rectangle.
    ''' </summary>
    Private wbName As String = ""
    Private wsName As String = ""
    Private fileName As String = ""

#End Region

    ''' <summary>
    ''' Leaves every field unset, so the flag, write and report members do nothing until a Read call
    ''' succeeds.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' MultiAreaDatar类的新实例。
    ''' </summary>
    ''' <param name="userSelectRng"></param>
    ''' <param name="isOnlyVisible">是否只处理显示的单元格，过滤隐藏</param>
    Public Sub New(ByVal userSelectRng As Excel.Range, Optional ByVal isOnlyVisible As Boolean = False)

        ' Without a selection the instance stays empty, like one made by the parameterless
        ' constructor.
        If userSelectRng Is Nothing Then Return

        '根据参数，选择处理对象，是原始选择，还是只选择显示的对象
        If isOnlyVisible Then
            ' Splits the selection, keeps only the visible pieces and unites them again into one
            ' multi-area range.
            Dim rngList = RangeSplitHelper.SplitAndExtract(userSelectRng, True, CellType.VisibleCell)
            Me.selectionRange = RangeMergeHelper.UnionRange(rngList)
        Else
            Me.selectionRange = userSelectRng
        End If

        ' Stops here when no visible piece survives, leaving the instance empty.
        If Me.selectionRange Is Nothing Then Return

        '2.0.74 修改计算布局多的选择区域也会卡死的问题。
        Me.selectedAreaCount = Me.selectionRange.Areas.Count

        '计算选择区域
        Me.CalcRectRange()

        '计算所选区域的单元格总数
        SumSelectionCount()

        '创建数组
        ReDim Me.rectData(Me.rows, Me.cols)

    End Sub

    ''' <summary>
    ''' Fills selectRangeFlag and _selectionCellsCount from the selection areas; it needs
    ''' CalcRectRange to have set rectRange, rows and cols first.
    ''' </summary>
    Private Sub SumSelectionCount()
        If selectionRange.Areas.Count = 1 Then
            ' A single area fills its own rectangle, so every flag becomes 1 and the area's cell
            ' count is used without a per-cell pass.
            _selectionCellsCount = selectionRange.CountLarge
            '初始化选择区域为1
            ReDim selectRangeFlag(rows, cols)
            For i As Integer = 1 To rows
                For j As Integer = 1 To cols
                    selectRangeFlag(i, j) = 1
                Next
            Next
        Else
            '初始化选择区域为0
            ReDim selectRangeFlag(rows, cols)
            For i As Integer = 1 To rows
                For j As Integer = 1 To cols
                    selectRangeFlag(i, j) = 0
                Next
            Next
            '改进 先得到所选区域地址，然后按地址标记0、1,以后再在地址基础上判断方式加快速度。
            Dim absoluteTop As Integer = rectRange.Row
            Dim absoluteLeft As Integer = rectRange.Column
            Dim relativeLocation As RECT = Nothing
            Dim _selectionArea As Excel.Range
            _selectionCellsCount = 0
            ' Example: areas A1:B2 and B2:C3 give rectangle A1:C3 (3x3). The first area marks 4
            ' cells; the second maps to rows 2-3, columns 2-3, where (2,2) is already 1, so it
            ' adds 3, for a total of 7.
            For Each _selectionArea In Me.selectionRange.Areas
                ' Relative index = absolute sheet position minus the rectangle's top-left position
                ' plus 1, so the rectangle's first cell is (1,1).
                relativeLocation.left = _selectionArea.Column - absoluteLeft + 1
                relativeLocation.right = relativeLocation.left + _selectionArea.Columns.Count - 1
                relativeLocation.top = _selectionArea.Row - absoluteTop + 1
                relativeLocation.bottom = relativeLocation.top + _selectionArea.Rows.Count - 1
                For j = relativeLocation.top To relativeLocation.bottom
                    For i = relativeLocation.left To relativeLocation.right
                        ' Counting only 0-to-1 changes keeps overlapping cells from being counted
                        ' twice.
                        If selectRangeFlag(j, i) = 0 Then _selectionCellsCount += 1
                        selectRangeFlag(j, i) = 1
                    Next
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Computes the enclosing rectangle. A helper failure is only logged and not rethrown, so
    ''' callers must check rectRange themselves.
    ''' </summary>
    Private Sub CalcRectRange()
        Try

            If Me.selectionRange Is Nothing Then Return
            Me.rectRange = RangeMergeHelper.GetAroundRectRange(Me.selectionRange)

        Catch ex As Exception
            Log.Err("Func:CalcRectRange select error:" + ex.ToString() + "-" + ex.StackTrace.ToString())
        Finally
            If Me.rectRange IsNot Nothing Then
                Me.rows = Me.rectRange.Rows.Count
                Me.cols = Me.rectRange.Columns.Count
            End If
        End Try
    End Sub

    ''' <summary>
    ''' 移除所选区域的单元格
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <param name="colIndex"></param>
    Public Sub RemoveSelectionFlag(rowIndex As Integer, colIndex As Integer)
        ' Ignored before any read or when the index lies outside 1..rows, 1..cols.
        If selectRangeFlag Is Nothing Then Return
        If rowIndex >= 1 And rowIndex <= Me.rows And (colIndex >= 1 And colIndex <= Me.cols) Then
            selectRangeFlag(rowIndex, colIndex) = 0
        End If
    End Sub
    ''' <summary>
    ''' Same bounds rule as RemoveSelectionFlag, but it can also add a rectangle cell to the
    ''' selection.
    ''' </summary>
    Public Sub SetFlag(rowIndex As Integer, colIndex As Integer, isInSelection As Boolean)
        If selectRangeFlag Is Nothing Then Return

        If rowIndex >= 1 And rowIndex <= Me.rows And (colIndex >= 1 And colIndex <= Me.cols) Then
            selectRangeFlag(rowIndex, colIndex) = If(isInSelection, 1, 0)
        End If
    End Sub

    Public Enum MergeAreaType
        AllCell
        FirstCell
        ExceptFirstCell
    End Enum


    ''' <summary>
    ''' 设置所选区域中的合并
    ''' MergeAreaType.AllCell时，合并区域中的所有单元格都标记，如A1:D1合并，则是设置A1:D1这四个单元格的状态为isInSelection
    ''' MergeAreaType.FirstCell时，合并区域中的第一个单元格，A1:D1，则只设置A1这1个单元格的状态为isInSelection
    ''' MergeAreaType.ExceptFirstCell时，合并区域中除第一个单元格，A1:D1，则除A1外的，B1,C1,D1三个单元格的状态为isInSelection
    ''' </summary>
    ''' <param name="mergeAreaType"></param>
    ''' <param name="isInSelection"></param>
    ''' <param name="flagType">指定只处理标记为某个状态(0,1)的区域，-1则不管原来是什么状态都处理，缺省-1</param>
    Public Sub SetMergeCellsFlag(mergeAreaType As MergeAreaType, isInSelection As Boolean, Optional ByVal flagType As Integer = -1)

        If rectRange Is Nothing Then Return
        If selectRangeFlag Is Nothing Then Return

        ' The merge list is built once, from the selection at that time, and reused by later
        ' calls until the next read.
        If mergeCellList Is Nothing Then
            mergeCellList = RangeSplitHelper.ExtractMergeCells(selectionRange)
        End If

        ''改进 先得到所选区域地址，然后按地址标记0、1,以后再在地址基础上判断方式加快速度。
        Dim absoluteTop As Integer = Me.rectRange.Row
        Dim absoluteLeft As Integer = Me.rectRange.Column
        Dim relativeLocation As RECT = Nothing
        ' Each merge area is mapped to relative rectangle indexes in the same way as the selection
        ' areas in SumSelectionCount.
        For Each _mergeArea In Me.mergeCellList
            relativeLocation.left = _mergeArea.Column - absoluteLeft + 1
            relativeLocation.right = relativeLocation.left + _mergeArea.Columns.Count - 1
            relativeLocation.top = _mergeArea.Row - absoluteTop + 1
            relativeLocation.bottom = relativeLocation.top + _mergeArea.Rows.Count - 1

            ' The filter reads only the merge area's top-left flag: with flagType 1, a merge whose
            ' first cell is selected passes even if its other cells are 0. With -1, every merge
            ' area passes.
            Dim accept As Boolean = (flagType = -1 OrElse selectRangeFlag(relativeLocation.top, relativeLocation.left) = flagType)
            If accept Then

                If mergeAreaType = MergeAreaType.AllCell Then
                    For i = relativeLocation.top To relativeLocation.bottom
                        For j = relativeLocation.left To relativeLocation.right
                            ' Cells of a merge area that fall outside the rectangle are skipped.
                            If i >= 1 And i <= Me.rows And (j >= 1 And j <= Me.cols) Then
                                selectRangeFlag(i, j) = If(isInSelection, 1, 0)
                            End If
                        Next
                    Next
                ElseIf mergeAreaType = MergeAreaType.FirstCell Then
                    selectRangeFlag(relativeLocation.top, relativeLocation.left) = If(isInSelection, 1, 0)

                ElseIf mergeAreaType = MergeAreaType.ExceptFirstCell Then
                    For i = relativeLocation.top To relativeLocation.bottom
                        For j = relativeLocation.left To relativeLocation.right
                            '如果是第一个单元格，就跳过
                            If i = relativeLocation.top And j = relativeLocation.left Then
                                Continue For
                            End If
                            If i >= 1 And i <= Me.rows And (j >= 1 And j <= Me.cols) Then
                                selectRangeFlag(i, j) = If(isInSelection, 1, 0)
                            End If
                        Next
                    Next
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Marks every cell of every area of the given ranges; cells outside the rectangle are clipped.
    ''' Example: with the rectangle at B2, the range D4:E4 sets flags (3,3) and (3,4).
    ''' </summary>
    Public Sub SetFlag(ByVal lst As List(Of Excel.Range), isInSelection As Boolean)

        If rectRange Is Nothing Then Return
        If selectRangeFlag Is Nothing Then Return

        ''改进 先得到所选区域地址，然后按地址标记0、1,以后再在地址基础上判断方式加快速度。
        Dim absoluteTop As Integer = Me.rectRange.Row
        Dim absoluteLeft As Integer = Me.rectRange.Column
        Dim relativeLocation As RECT = Nothing
        For Each _value In lst
            For Each _area As Excel.Range In _value.Areas
                relativeLocation.left = _area.Column - absoluteLeft + 1
                relativeLocation.right = relativeLocation.left + _area.Columns.Count - 1
                relativeLocation.top = _area.Row - absoluteTop + 1
                relativeLocation.bottom = relativeLocation.top + _area.Rows.Count - 1
                For i = relativeLocation.top To relativeLocation.bottom
                    For j = relativeLocation.left To relativeLocation.right
                        If i >= 1 And i <= Me.rows And (j >= 1 And j <= Me.cols) Then
                            selectRangeFlag(i, j) = If(isInSelection, 1, 0)
                        End If
                    Next
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Indexes are not range-checked here, so they must stay within the flag array's bounds or the
    ''' access throws; returns False before any read.
    ''' </summary>
    Public Function IsInSelection(rowIndex As Integer, colIndex As Integer) As Boolean
        If selectRangeFlag Is Nothing Then Return False
        If selectRangeFlag(rowIndex, colIndex) = 1 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Moves the whole selection with its shape unchanged, so its enclosing rectangle starts where
    ''' tar's enclosing rectangle starts; only tar's top-left position matters.
    ''' </summary>
    Public Function GetWriteRange(tar As Excel.Range) As Excel.Range
        If tar Is Nothing Then Return Nothing
        If Me.selectionRange Is Nothing Then Return Nothing
        If Me.rectRange Is Nothing Then Return Nothing

        Dim rngtar As Range = RangeMergeHelper.GetAroundRectRange(tar)
        Dim rDiff = rngtar.Row - Me.rectRange.Row
        Dim cDiff = rngtar.Column - Me.rectRange.Column

        '处理当前sheet的合并单元格
        '由于是对单个单元格进行检查，如果是主动写操作，excel会自动检查合并单元格，所以不用担心产生覆盖情况，所以这里不用提示，异常
        Dim rAdjust = 0
        Dim cAdjust = 0
        ' MergeCells is DBNull when merged and unmerged cells are mixed, so the shift-back applies
        ' only when the selection reports fully merged. Example: merged B2:C3 moved to D5 gives
        ' rDiff=3 and cDiff=2, D5:E6 is pulled back by (-1,-1), and the result is C4:D5.
        If Not IsDBNull(Me.selectionRange.MergeCells) AndAlso Me.selectionRange.MergeCells = True Then
            Dim c1 = Me.selectionRange.Columns.Count
            Dim r1 = Me.selectionRange.Rows.Count
            If rDiff > 0 Then rAdjust = (-(r1 - 1))
            If cDiff > 0 Then cAdjust = (-(c1 - 1))
        End If

        '加入对普通sheet的支持，所以不再用tar.worksheet.range来取range
        tar = tar.Parent.Range(Me.selectionRange.Offset(rDiff, cDiff).Address)

        ' No extra shift is applied when the offsets are zero or negative.
        If rAdjust <> 0 OrElse cAdjust <> 0 Then
            tar = tar.Offset(rAdjust, cAdjust)
        End If

        Return tar


    End Function

    ''' <summary>
    ''' Returns the cells currently flagged 1 as ranges on the source sheet. When tar is given, each
    ''' range is moved by the offset from the rectangle's top-left to tar's enclosing top-left.
    ''' </summary>
    Public Function GetWriteFlagRangeLst(Optional tar As Excel.Range = Nothing) As List(Of Excel.Range)
        If Me.selectionRange Is Nothing Then Return Nothing
        If Me.rectRange Is Nothing Then Return Nothing
        If selectRangeFlag Is Nothing Then Return Nothing

        Dim sw As New System.Diagnostics.Stopwatch
        sw.Start()
        ' Only cells whose flag equals 1 go into the list, so flag changes made after the read are
        ' reflected.
        Dim selAreaList As List(Of Excel.Range) = RangeMergeHelper.ExtractFlagRange(Me.rectRange, selectRangeFlag, 1)
        CommHelper.PR("耗时用" & sw.ElapsedMilliseconds)
        sw.Stop()
        If tar Is Nothing Then Return selAreaList

        Dim tarLst As List(Of Excel.Range) = New List(Of Excel.Range)
        Dim rngtar As Excel.Range = RangeMergeHelper.GetAroundRectRange(tar)
        Dim rDiff = rngtar.Row - Me.rectRange.Row
        Dim cDiff = rngtar.Column - Me.rectRange.Column
        For Each _area In selAreaList
            ' Each range is resolved by address on tar's sheet, so the areas land on the target
            ' sheet while keeping their positions relative to one another.
            tarLst.Add(tar.Parent.Range(_area.Offset(rDiff, cDiff).Address))
        Next
        Return tarLst

    End Function
    ''' <summary>
    ''' 根据目标区域，计算出写入区域
    ''' </summary>
    ''' <param name="orginRng">复制时输入源区域，剪切时输入toCut, 拷贝时输入toCut</param>
    ''' <param name="targetRng">粘贴时目标区域</param>
    ''' <returns></returns>
    Public Shared Function GetWriteRange(ByVal orginRng As Excel.Range, ByVal targetRng As Excel.Range) As Excel.Range

        ' Moves the shape of orginRng so that its enclosing top-left matches targetRng's enclosing
        ' top-left, on targetRng's sheet. Despite their names, rngtar holds the origin rectangle
        ' and rngSrc holds the target rectangle.
        If orginRng Is Nothing Or targetRng Is Nothing Then Return Nothing
        Dim rngtar As Range = RangeMergeHelper.GetAroundRectRange(orginRng)
        Dim rngSrc As Range = RangeMergeHelper.GetAroundRectRange(targetRng)
        ' Example: origin A1:A3,C1 and target E5 give rDiff=4 and cDiff=4, so the result is
        ' E5:E7,G5.
        Dim rDiff = rngSrc.Row - rngtar.Row
        Dim cDiff = rngSrc.Column - rngtar.Column
        targetRng = targetRng.Worksheet.Range(orginRng.Offset(rDiff, cDiff).Address)
        Return targetRng
    End Function

    ''' <summary>
    ''' Unites the list into one multi-area range and reads it; an empty list or a failed union
    ''' gives False.
    ''' </summary>
    Public Function Read(rngList As List(Of Excel.Range), Optional isFormula As Boolean = False) As Boolean
        If rngList Is Nothing OrElse rngList.Count <= 0 Then Return False
        Dim rng As Excel.Range = RangeMergeHelper.UnionRange(rngList)
        If rng Is Nothing Then Return False
        Return CoreRead(rng, isFormula)
    End Function

    Public Function Read(userSelectRng As Excel.Range, Optional isFormula As Boolean = False, Optional ByVal isOnlyVisible As Boolean = False) As Boolean
        If userSelectRng Is Nothing Then Return False

        ' Keeps only the visible cells before reading; if none survive, the read returns False.
        If isOnlyVisible Then
            '只取可见性区域
            Dim vlist = RangeSplitHelper.SplitAndExtract(userSelectRng, True, CellType.VisibleCell)
            userSelectRng = RangeMergeHelper.UnionRange(vlist)
        End If

        If userSelectRng Is Nothing Then Return False
        Return CoreRead(userSelectRng, isFormula)
    End Function

    Public Function ReadSpecialCells(userSelectRng As Excel.Range, isFormula As Boolean, cellType1 As CellType) As Boolean
        If userSelectRng Is Nothing Then Return False

        ' Keeps the cells matching the given cell type. ReadExceptCells below uses SplitAndRemove
        ' instead and keeps the cells that do not match.
        Dim resultList As List(Of Excel.Range) = RangeSplitHelper.SplitAndExtract(userSelectRng, True, cellType1)
        If resultList Is Nothing OrElse resultList.Count <= 0 Then Return False

        Dim rng = RangeMergeHelper.UnionRange(resultList)
        If rng Is Nothing Then Return False

        Return CoreRead(rng, isFormula)

    End Function
    Public Function ReadSpecialCells(userSelectRng As Excel.Range, isFormula As Boolean, condType As CondType, ParamArray cellTypes() As CellType) As Boolean
        If userSelectRng Is Nothing Then Return False

        Dim resultList As List(Of Excel.Range) = RangeSplitHelper.SplitAndExtract(userSelectRng, True, condType, cellTypes)
        If resultList Is Nothing OrElse resultList.Count <= 0 Then Return False

        Dim rng = RangeMergeHelper.UnionRange(resultList)
        If rng Is Nothing Then Return False

        Return CoreRead(rng, isFormula)

    End Function

    Public Function ReadExceptCells(userSelectRng As Excel.Range, isFormula As Boolean, cellType1 As CellType) As Boolean
        If userSelectRng Is Nothing Then Return False

        Dim resultList As List(Of Excel.Range) = RangeSplitHelper.SplitAndRemove(userSelectRng, True, cellType1)
        If resultList Is Nothing OrElse resultList.Count <= 0 Then Return False

        Dim rng = RangeMergeHelper.UnionRange(resultList)
        If rng Is Nothing Then Return False

        Return CoreRead(rng, isFormula)
    End Function
    Public Function ReadExceptCells(userSelectRng As Excel.Range, isFormula As Boolean, condType As CondType, ParamArray cellTypes As CellType()) As Boolean
        If userSelectRng Is Nothing Then Return False

        Dim resultList As List(Of Excel.Range) = RangeSplitHelper.SplitAndRemove(userSelectRng, True, condType, cellTypes)
        If resultList Is Nothing OrElse resultList.Count <= 0 Then Return False

        Dim rng = RangeMergeHelper.UnionRange(resultList)
        If rng Is Nothing Then Return False

        Return CoreRead(rng, isFormula)
    End Function
    ''' <summary>
    ''' Shared path of every Read overload: it replaces the selection, rebuilds the rectangle and
    ''' flags, then loads the rectangle's values into rectData.
    ''' </summary>
    Private Function CoreRead(userSelectRng As Range, isFormula As Boolean) As Boolean
        If userSelectRng Is Nothing Then Return False
        Me.selectionRange = userSelectRng
        ' The merge list and the report caches describe the previous selection, so they are
        ' dropped here and rebuilt on the next use.
        Me.mergeCellList = Nothing
        wsName = ""
        wbName = ""
        fileName = ""

        '取地址
        Me.selectedAreaCount = Me.selectionRange.Areas.Count

        ' Order matters: SumSelectionCount sizes and fills the flags from the rows, cols and
        ' rectRange set by CalcRectRange.
        Me.CalcRectRange()
        SumSelectionCount()

        If Me.rectRange Is Nothing Then Return False

        '读值操作
        Dim ad As New SingleAreaDatar
        ' Reads the whole enclosing rectangle, including unselected cells, in one pass; the flags
        ' decide later which of these values get written.
        If Not ad.Read(Me.rectRange, isFormula) Then Return False

        ' rectData takes the size reported by the reader and copies its values cell by cell from
        ' index 1.
        ReDim Me.rectData(ad.rows, ad.cols)
        For i As Integer = 1 To ad.rows
            For j As Integer = 1 To ad.cols
                Me.rectData(i, j) = ad.data(i, j)
            Next
        Next
        Return True
    End Function


    ''' <summary>
    ''' 写多区域的值到单区域的某一个区域
    ''' </summary>
    ''' <param name="tar">目标区域，未选择则写回原区域</param>
    ''' <param name="isFormula">是否写入字符串的计算公式</param>
    ''' <returns></returns>
    Public Function Write(Optional tar As Excel.Range = Nothing, Optional isFormula As Boolean = False) As Boolean

        ' Without a target, the flagged cells are written back over their own source positions.
        If tar Is Nothing Then tar = Me.rectRange
        If tar Is Nothing Or rectData Is Nothing Then Return False
        If Me.rectRange Is Nothing Then Return False

        ' Only the top-left cell of the target's enclosing rectangle is used; the written shape
        ' always follows the flagged areas.
        tar = RangeMergeHelper.GetAroundRectRange(tar)

        Dim areaList = RangeMergeHelper.ExtractFlagRange(Me.rectRange, selectRangeFlag, 1)

        ''改进 先得到所选区域地址，然后按地址标记0、1,以后再在地址基础上判断方式加快速度。
        Dim absoluteTop As Integer = Me.rectRange.Row
        Dim absoluteLeft As Integer = Me.rectRange.Column

        '计算到目标的相对距离，如果写区域包括多个离散区域，则所有区域都写，只有从tar读的区域要求有合并单元格特征
        Dim rDiff = tar.Row - absoluteTop
        ' Example: rectangle at A1, flagged area C2:D3, target F10. rDiff=9 and cDiff=5, the
        ' area's values come from rectData rows 2-3 and columns 3-4, and they are written to
        ' H11:I12.
        Dim cDiff = tar.Column - absoluteLeft

        Dim relativeLoc As RECT = Nothing

        For Each itemRng In areaList
            ' Buffer for one flagged area, filled from index (1,1) so it matches the 1-based
            ' layout passed to WriteOuterData.
            Dim tmpAreaData(itemRng.Rows.Count, itemRng.Columns.Count) As Object
            Dim k As Integer = 1
            Dim p As Integer = 1

            '取相对坐标
            relativeLoc.left = itemRng.Column - absoluteLeft + 1
            relativeLoc.right = relativeLoc.left + itemRng.Columns.Count - 1
            relativeLoc.top = itemRng.Row - absoluteTop + 1
            relativeLoc.bottom = relativeLoc.top + itemRng.Rows.Count - 1

            '取相对区域
            For j = relativeLoc.top To relativeLoc.bottom
                ' Copies the area's part of rectData row by row; p restarts at 1 for each row
                ' while k advances.
                For i = relativeLoc.left To relativeLoc.right
                    tmpAreaData(k, p) = Me.rectData(j, i)
                    p += 1
                Next
                p = 1
                k += 1
            Next

            Dim rowAdjust As Integer = 0
            Dim colAdjust As Integer = 0
            '处理合并单元格
            If Not IsDBNull(itemRng.MergeCells) AndAlso itemRng.MergeCells = True Then
                ' A fully merged area moving down or right is pulled back by its own height-1 and
                ' width-1, as in GetWriteRange.
                Dim c1 = itemRng.Columns.Count
                Dim r1 = itemRng.Rows.Count
                If rDiff > 0 Then rowAdjust = (-(r1 - 1))
                If cDiff > 0 Then colAdjust = (-(c1 - 1))
            End If

            ' Resolving the shifted address on the target's sheet lets the write go to a different
            ' worksheet than the source.
            Dim tarRng As Excel.Range = tar.Parent.Range(itemRng.Offset(rDiff, cDiff).Address)
            If rowAdjust <> 0 OrElse colAdjust <> 0 Then
                tarRng = tarRng.Offset(rowAdjust, colAdjust)
            End If

            ' Each flagged area is written separately, so cells flagged 0 inside the rectangle
            ' keep their existing target contents.
            SingleAreaDatar.WriteOuterData(tarRng, tmpAreaData, 1, isFormula)

        Next

        Return True

    End Function


    ''' <summary>
    ''' Builds "SheetName!Cell" for a relative rectangle index; returns an empty string before any
    ''' read.
    ''' </summary>
    Public Overrides Function GetReportWsCellAddress(rowIndex As Integer, colIndex As Integer) As String
        If Me.rectRange Is Nothing Then Return ""
        ' The rectangle's relative A1 address and the sheet name are cached on the first call and
        ' reused until the next read.
        If wsName = "" Then wsName = Me.rectRange.Address(False, False, XlReferenceStyle.xlA1)
        If wbName = "" Then wbName = Me.rectRange.Worksheet.Name
        '设置地址的时候，包含了合并信息
        Dim rng = RangeHelper.GenerateCellAddress(wsName, rowIndex, colIndex, False)
        Return wbName & "!" & rng
    End Function

    ''' <summary>
    ''' Returns the full path of the rectangle's workbook, cached until the next read; before any
    ''' read it returns an empty string.
    ''' </summary>
    Public Overrides Function GetReportFilePath() As String
        If Me.rectRange Is Nothing Then Return ""
        If fileName = "" Then
            Dim wb = CType(Me.rectRange.Worksheet.Parent, Workbook)
            fileName = wb.FullName
        End If
        Return fileName
    End Function
    ''' <summary>
    ''' Fills the same sheet, cell and path values as the two members above and shares their caches;
    ''' before any read it returns an empty info object.
    ''' </summary>
    Public Overrides Function GetReportCellInfo(rowIndex As Integer, colIndex As Integer) As ReportCellInfo
        Dim res = New ReportCellInfo
        If Me.rectRange Is Nothing Then Return res

        If fileName = "" Then
            Dim wb = CType(Me.rectRange.Worksheet.Parent, Workbook)
            fileName = wb.FullName
        End If

        If wsName = "" Then wsName = Me.rectRange.Address(False, False, XlReferenceStyle.xlA1)
        If wbName = "" Then wbName = Me.rectRange.Worksheet.Name
        '设置地址的时候，包含了合并信息
        Dim rng = RangeHelper.GenerateCellAddress(wsName, rowIndex, colIndex, False)
        ' WsName receives the sheet name, which is cached in wbName.
        res.WsName = wbName
        res.CellAddress = rng
        res.FilePath = fileName
        Return res
    End Function

End Class
End Namespace
