' Loads a possibly multi-area Excel selection and writes it back by working on the rectangle that
' encloses all its areas. Read (or the constructor) fixes the selection, computes that rectangle
' and its size, and builds a 1-based flag grid marking which rectangle cells belong to the
' selection. Read also copies the whole rectangle's values into rectData through SingleAreaDatar.
' The flag grid can then be adjusted cell by cell, by range list or per merged area. Write or
' GetWriteFlagRangeLst then turn the flagged cells into rectangles and map them onto a target by
' the offset between the two top-left corners. The cached sheet name, rectangle address and
' workbook path feed the report overrides and are cleared whenever Read replaces the selection.
Imports System.Drawing
Imports VelnoMex.Native
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

''' <summary>
''' Every coordinate kept here is relative to rectRange's top-left cell, which is index (1, 1) of
''' both rectData and rectRangeFlag; row and column 0 of those arrays are allocated by ReDim but
''' never used.
''' </summary>
Public Class MultiAreaDatar
    Inherits ReportAreaDatar

    ''' <summary>
    ''' Chooses which cells of each merged area SetMergeCellsFlag changes: every cell, only the
    ''' top-left anchor, or every cell except the anchor.
    ''' </summary>
    Public Enum MergeAreaType
        AllCell
        FirstCell
        ExceptFirstCell
    End Enum

#Region "变量定义"
    ''' <summary>
    ''' rectData 的起始下标（行列都从 1 开始）
    ''' </summary>
    Public Const START As Integer = 1
    ''' <summary>
    ''' 选区
    ''' </summary>
    Private selectionRange As Excel.Range = Nothing
    ''' <summary>
    '''  选区总数
    ''' </summary>
    Private areaCount As Integer = 0
    ''' <summary>
    ''' 包含选区 的外接 矩形区域
    ''' </summary>
    Public rectRange As Excel.Range = Nothing
    ''' <summary>
    ''' Holds the values of the whole enclosing rectangle, including cells outside the selection, as
    ''' copied by Read; the constructor only sizes it, so its elements stay Nothing until Read runs.
    ''' </summary>
    Public rectData As Object(,) = Nothing
    ''' <summary>
    ''' Height and width of rectRange, set in InitRectRange; they bound every index check on the
    ''' flag grid and keep their previous values if no rectangle could be built.
    ''' </summary>
    Public rows As Integer = 0
    Public cols As Integer = 0
    ''' <summary>
    ''' //与 selectionRange 对应
    ''' </summary>
    Private rectRangeFlag As Integer(,)
    ''' <summary>
    ''' //选区单元格总数
    ''' </summary>
    Private selectCellsCount As Long = 0      '选区单元格总数
#End Region
    ''' <summary>
    ''' Number of distinct selected cells counted when the flag grid was last initialised; later
    ''' SetFlag, RemoveSelectionFlag or SetMergeCellsFlag calls do not change it.
    ''' </summary>
    Public ReadOnly Property SelectionCellsCount As Long
        Get
            Return selectCellsCount
        End Get
    End Property

    ''' <summary>
    ''' Leaves selection, rectangle and flags as Nothing, so the flag and write methods return early
    ''' until Read is called.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal userSelectRng As Excel.Range, Optional ByVal isOnlyVisible As Boolean = False)
        If userSelectRng Is Nothing Then
            Return
        End If
        ' Only visible cells are kept: the selection is split into visible pieces and joined back,
        ' which can turn one area into several.
        If isOnlyVisible Then
            Dim rngs = RangeSplitHelper.SplitAndExtract(userSelectRng, True, CellType.VisibleCell)
            Me.selectionRange = RangeMergeHelper.UnionRange(rngs)
        Else
            Me.selectionRange = userSelectRng
        End If
        If Me.selectionRange Is Nothing Then
            Return
        End If
        Me.areaCount = Me.selectionRange.Areas.Count

        ' The rectangle must exist before the flag grid, because the grid is sized from rows and
        ' cols and area positions are measured from rectRange's corner.
        Call InitRectRange()
        Call InitRectRangeFlag()

        ' Only the size is set here; values are loaded by Read.
        ReDim rectData(Me.rows, Me.cols)   ''初始化 报表区域 数据
    End Sub

    ''' <summary>
    ''' //初始化 "矩形区域"标识数组
    ''' </summary>
    Private Sub InitRectRangeFlag()
        Dim row As Integer, col As Integer
        ' A single area fills the whole rectangle, so every flag is 1 and the count is taken from
        ' Excel's CountLarge.
        If Me.selectionRange.Areas.Count = 1 Then
            Me.selectCellsCount = Me.selectionRange.CountLarge

            ReDim Me.rectRangeFlag(Me.rows, Me.cols)
            For row = 1 To Me.rows
                For col = 1 To Me.cols
                    Me.rectRangeFlag(row, col) = 1
                Next
            Next
        Else
            Dim rect As RECT
            ReDim Me.rectRangeFlag(Me.rows, Me.cols)
            For row = 1 To Me.rows
                For col = 1 To Me.cols
                    Me.rectRangeFlag(row, col) = 0
                Next
            Next

            ' Each area is mapped into grid coordinates by subtracting the rectangle's top-left
            ' and adding 1, e.g. area D5:E6 in rectangle B3:F8 covers grid rows 3..4 and columns
            ' 3..4.
            row = Me.rectRange.Row
            col = Me.rectRange.Column
            Me.selectCellsCount = 0
            For Each rng As Excel.Range In Me.selectionRange.Areas
                rect.left = rng.Column - col + 1
                rect.right = rect.left + rng.Columns.Count - 1
                rect.top = rng.Row - row + 1
                rect.bottom = rect.top + rng.Rows.Count - 1
                For i As Integer = rect.top To rect.bottom
                    For j As Integer = rect.left To rect.right
                        ' A cell is counted only when its flag goes from 0 to 1, so overlapping
                        ' areas are counted once: A1:B2 plus B2:C3 gives 7, not 8.
                        If Me.rectRangeFlag(i, j) = 0 Then Me.selectCellsCount += 1
                        Me.rectRangeFlag(i, j) = 1
                    Next
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stores the enclosing rectangle of the selection; an exception from GetAroundRectRange is
    ''' logged and swallowed, and the Finally block updates rows and cols only when rectRange is not
    ''' Nothing.
    ''' </summary>
    Private Sub InitRectRange()
        Try
            If Me.selectionRange Is Nothing Then
                Return
            End If
            Me.rectRange = RangeMergeHelper.GetAroundRectRange(Me.selectionRange)
        Catch e As Exception
            Log.Err("InitRectRange:" + e.ToString() + vbCrLf + e.StackTrace.ToString())
        Finally
            If Me.rectRange IsNot Nothing Then
                Me.rows = Me.rectRange.Rows.Count
                Me.cols = Me.rectRange.Columns.Count
            End If
        End Try
    End Sub

    '标识数组，标识原数组是否是选区，不在选取时，将原数组中的元素标识设置为False
    Public Sub RemoveSelectionFlag(ByVal i As Integer, ByVal j As Integer)
        ' Indices are 1-based grid positions; anything outside 1..rows and 1..cols is ignored
        ' rather than raising an error.
        If Me.rectRangeFlag Is Nothing Then
            Return
        End If
        If (i >= 1 And i <= Me.rows) And (j >= 1 And j <= Me.cols) Then
            Me.rectRangeFlag(i, j) = 0
        End If
    End Sub

    ''' <summary>
    ''' Same bounds rule as RemoveSelectionFlag, but it can also put a cell back into the selection.
    ''' </summary>
    Public Sub SetFlag(ByVal i As Integer, ByVal j As Integer, ByVal isInSelection As Boolean)
        If Me.rectRangeFlag Is Nothing Then
            Return
        End If
        If (i >= 1 And i <= Me.rows) And (j >= 1 And j <= Me.cols) Then
            Me.rectRangeFlag(i, j) = If(isInSelection, 1, 0)
        End If
    End Sub
    ''' <summary>
    ''' Merged areas of the current selection, filled lazily by SetMergeCellsFlag and reset to
    ''' Nothing by Read.
    ''' </summary>
    Dim mergeRngLst As List(Of Excel.Range) = Nothing
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="mergeAreaType"></param>
    ''' <param name="isInSelection"></param>
    ''' <param name="flagType">
    ''' -1仅选区  0未选区   1已选区
    ''' </param>
    Public Sub SetMergeCellsFlag(ByVal mergeAreaType As MergeAreaType, ByVal isInSelection As Boolean, Optional ByVal flagType As Integer = -1)
        If Me.rectRange Is Nothing Then
            Return
        End If
        If Me.rectRangeFlag Is Nothing Then
            Return
        End If
        ' The merged-cell list is built once from the selection current at the first call and
        ' reused until Read replaces the selection.
        If Me.mergeRngLst Is Nothing Then
            Me.mergeRngLst = RangeSplitHelper.ExtractMergeCells(Me.selectionRange)
        End If
        Dim row As Integer = Me.rectRange.Row
        Dim col As Integer = Me.rectRange.Column
        For Each r As Excel.Range In Me.mergeRngLst
            Dim rect As New RECT()
            ' For example, a merge B2:C3 inside rectangle A1:D4 becomes top 2, left 2, bottom 3,
            ' right 3.
            rect.left = r.Column - col + 1
            rect.right = rect.left + r.Columns.Count - 1

            rect.top = r.Row - row + 1
            rect.bottom = rect.top + r.Rows.Count - 1

            Dim isSatifySelectType = (flagType = -1) OrElse Me.rectRangeFlag(rect.top, rect.left) = flagType
            If Not isSatifySelectType Then
                Continue For
            End If

            If mergeAreaType = MergeAreaType.AllCell Then
                For i As Integer = rect.top To rect.bottom
                    For j As Integer = rect.left To rect.right
                        If (i >= 1 And i <= Me.rows) And (j >= 1 And j <= Me.cols) Then
                            Me.rectRangeFlag(i, j) = If(isInSelection, 1, 0)
                        End If
                    Next
                Next
            ElseIf mergeAreaType = MergeAreaType.FirstCell Then
                ' Only the anchor cell of the merge changes; the other cells keep their flags.
                Me.rectRangeFlag(rect.top, rect.left) = If(isInSelection, 1, 0)
            ElseIf mergeAreaType = MergeAreaType.ExceptFirstCell Then
                ' With isInSelection False on the B2:C3 example, grid cells (2,3), (3,2) and (3,3)
                ' are cleared and (2,2) stays, so only the anchor is later extracted for writing.
                For i As Integer = rect.top To rect.bottom
                    For j As Integer = rect.left To rect.right
                        If i = rect.top And j = rect.left Then
                            Continue For
                        End If
                        If (i >= 1 And i <= Me.rows) And (j >= 1 And j <= Me.cols) Then
                            Me.rectRangeFlag(i, j) = If(isInSelection, 1, 0)
                        End If
                    Next
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' //设置 rectRangeFlag 具有相同rng的 flag
    ''' </summary>
    ''' <param name="lst"></param>
    ''' <param name="isInSelection"></param>
    Public Sub SetFlag(ByVal lst As List(Of Excel.Range), ByVal isInSelection As Boolean)
        If Me.rectRange Is Nothing Then
            Return
        End If
        If Me.rectRangeFlag Is Nothing Then
            Return
        End If
        Dim row As Integer = Me.rectRange.Row
        Dim col As Integer = Me.rectRange.Column
        Dim rect As New RECT()
        For Each rng In lst
            For Each rng2 As Excel.Range In rng.Areas
                rect.left = rng2.Column - col + 1
                rect.right = rect.left + rng2.Columns.Count - 1
                rect.top = rng2.Row - row + 1
                rect.bottom = rect.top + rng2.Rows.Count - 1
                For i As Integer = rect.top To rect.bottom
                    For j As Integer = rect.left To rect.right
                        If (i >= 1 And i <= Me.rows) And (j >= 1 And j <= Me.cols) Then
                            Me.rectRangeFlag(i, j) = If(isInSelection, 1, 0)
                        End If
                    Next
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns True only for flag 1 and False when there is no grid; indices are not range-checked,
    ''' so callers must stay within 0..rows and 0..cols.
    ''' </summary>
    Public Function IsInSelection(ByVal rowIndex As Integer, ByVal colIndex As Integer) As Boolean
        If Me.rectRangeFlag IsNot Nothing Then
            If Me.rectRangeFlag(rowIndex, colIndex) = 1 Then
                Return True
            End If
        End If
        Return False
    End Function

    '    写区域 与 取数区域矩形 开始位置
    Public Function GetWriteRange(ByVal tar As Excel.Range) As Excel.Range
        If tar Is Nothing Then
            Return Nothing
        End If
        If Me.selectionRange Is Nothing Then
            Return Nothing
        End If
        If Me.rectRange Is Nothing Then
            Return Nothing
        End If
        ' Only the top-left corner of the target's enclosing rectangle matters; row and col are
        ' its distance from rectRange's corner.
        Dim orginRng As Excel.Range = RangeMergeHelper.GetAroundRectRange(tar) '获取目标区域
        Dim row As Integer = orginRng.Row - Me.rectRange.Row
        Dim col As Integer = orginRng.Column - Me.rectRange.Column
        ''此处对 合并区域的 加入矫正
        Dim rOffset As Integer = 0 '合并单元格带来的偏移
        Dim cOffset As Integer = 0
        ' MergeCells is DBNull when the selection mixes merged and unmerged cells, so the IsDBNull
        ' test has to come before the comparison with True.
        If Not IsDBNull((Me.selectionRange.MergeCells)) AndAlso Me.selectionRange.MergeCells = True Then
            Dim columnCount As Integer
            Dim rowCount As Integer
            columnCount = Me.selectionRange.Columns.Count
            rowCount = Me.selectionRange.Rows.Count
            ' When the whole selection is merged and the shift is positive, the result is moved
            ' back by the merge size minus one in that direction. For example, a 2-row, 3-column
            ' merge shifted 4 rows down and 0 columns gives rOffset -1 and cOffset 0.
            If row > 0 Then
                rOffset = -(rowCount - 1)
            Else
                rOffset = 0
            End If
            If col > 0 Then
                cOffset = -(columnCount - 1)
            Else
                cOffset = 0
            End If
        End If
        ' Offset keeps every area of the selection; re-resolving its address through tar.Parent
        ' places the result on the target's worksheet.
        tar = tar.Parent.Range(Me.selectionRange.Offset(row, col).Address)
        If rOffset <> 0 OrElse cOffset <> 0 Then
            tar = tar.Offset(rOffset, cOffset)
        End If
        Return tar
    End Function

    ''' <summary>
    ''' With no target, returns the flagged rectangles as source ranges. With a target, each is
    ''' shifted by the distance from rectRange's corner to tar's enclosing top-left, without the
    ''' merged-cell correction that Write applies.
    ''' </summary>
    Public Function GetWriteFlagRangeLst(Optional ByVal tar As Excel.Range = Nothing) As List(Of Excel.Range)
        If Me.selectionRange Is Nothing Then
            Return Nothing
        End If
        If Me.rectRange Is Nothing Then
            Return Nothing
        End If
        If Me.rectRangeFlag Is Nothing Then
            Return Nothing
        End If

        Dim stp As New Stopwatch()
        stp.Start()
        'rangeLst表示 所有 flag 都 =1 的矩形区域
        Dim rangeLst As List(Of Excel.Range) = RangeMergeHelper.ExtractFlagRange(Me.rectRange, Me.rectRangeFlag, 1)
        CommHelper.PR("ExtractFlagRange 耗时:" & stp.ElapsedMilliseconds)
        stp.Stop()

        If tar Is Nothing Then
            Return rangeLst
        End If

        Dim wLst As New List(Of Excel.Range)
        Dim orginRng As Excel.Range = RangeMergeHelper.GetAroundRectRange(tar) '获取目标区域
        Dim row As Integer = orginRng.Row - Me.rectRange.Row
        Dim col As Integer = orginRng.Column - Me.rectRange.Column

        For Each rng In rangeLst
            wLst.Add(tar.Parent.Range(rng.Offset(row, col).Address))
        Next
        Return wLst
    End Function

    ''' <summary>
    ''' Moves orginRng so that its enclosing top-left lands on targetRng's. For example, origin
    ''' A1:B2,D1 (enclosing A1:D2) and target C5 give an offset of 4 rows and 2 columns, and the
    ''' result is C5:D6,F5 on targetRng's sheet.
    ''' </summary>
    Public Shared Function GetWriteRange(ByVal orginRng As Excel.Range, ByVal targetRng As Excel.Range) As Excel.Range
        If orginRng Is Nothing Or targetRng Is Nothing Then
            Return Nothing
        End If
        Dim rowOffset As Integer
        Dim colOffset As Integer

        Dim orginRectRng As Excel.Range = RangeMergeHelper.GetAroundRectRange(orginRng)
        Dim targetRectRng As Excel.Range = RangeMergeHelper.GetAroundRectRange(targetRng)
        rowOffset = targetRectRng.Row - orginRectRng.Row
        colOffset = targetRectRng.Column - orginRectRng.Column

        targetRng = targetRng.Worksheet.Range(orginRng.Offset(rowOffset, colOffset).Address)
        Return targetRng
    End Function

    ''' <summary>
    ''' A list is joined into one multi-area range first; an empty list or a failed union returns
    ''' False and leaves the current state untouched.
    ''' </summary>
    Public Function Read(ByVal rngList As List(Of Excel.Range), Optional ByVal isFormula As Boolean = False) As Boolean
        If rngList Is Nothing OrElse rngList.Count <= 0 Then
            Return False
        End If
        Dim userSelectRng As Excel.Range = RangeMergeHelper.UnionRange(rngList)
        If userSelectRng Is Nothing Then
            Return False
        End If
        Return Me.Read(userSelectRng, isFormula)
    End Function

    ''' <summary>
    ''' The two-argument call below resolves to the private Read, which needs no optional defaults
    ''' and does the actual loading.
    ''' </summary>
    Public Function Read(ByVal userSelectRng As Excel.Range, Optional ByVal isFormula As Boolean = False, Optional ByVal isOnlyVisible As Boolean = False) As Boolean
        If userSelectRng Is Nothing Then
            Return False
        End If
        If isOnlyVisible Then
            Dim rngLst = RangeSplitHelper.SplitAndExtract(userSelectRng, True, CellType.VisibleCell)
            userSelectRng = RangeMergeHelper.UnionRange(rngLst)
        End If
        If userSelectRng Is Nothing Then
            Return False
        End If
        Return Me.Read(userSelectRng, isFormula)
    End Function

    ''' <summary>
    ''' Keeps only cells of the given type, joined back into one range, and returns False when none
    ''' match.
    ''' </summary>
    Public Function ReadSpecialCells(ByVal userSelectRng As Excel.Range, ByVal isFormula As Boolean, cellType1 As CellType) As Boolean
        If userSelectRng Is Nothing Then
            Return False
        End If
        Dim rngLst As List(Of Excel.Range) = RangeSplitHelper.SplitAndExtract(userSelectRng, True, cellType1)
        If rngLst Is Nothing OrElse rngLst.Count <= 0 Then
            Return False
        End If
        userSelectRng = RangeMergeHelper.UnionRange(rngLst)
        If userSelectRng Is Nothing Then
            Return False
        End If
        Return Me.Read(userSelectRng, isFormula)
    End Function

    ''' <summary>
    ''' Same as the overload above, but several cell types are passed together with condType to
    ''' SplitAndExtract.
    ''' </summary>
    Public Function ReadSpecialCells(ByVal userSelectRng As Excel.Range, ByVal isFormula As Boolean, condType As CondType, ParamArray cellTypes() As CellType) As Boolean
        If userSelectRng Is Nothing Then
            Return False
        End If
        Dim rngLst As List(Of Excel.Range) = RangeSplitHelper.SplitAndExtract(userSelectRng, True, condType, cellTypes)
        If rngLst Is Nothing OrElse rngLst.Count <= 0 Then
            Return False
        End If
        userSelectRng = RangeMergeHelper.UnionRange(rngLst)
        If userSelectRng Is Nothing Then
            Return False
        End If
        Return Me.Read(userSelectRng, isFormula)
    End Function

    ''' <summary>
    ''' Works the other way round from ReadSpecialCells: cells of the given type are removed and the
    ''' rest is read; it returns False when nothing remains.
    ''' </summary>
    Public Function ReadExceptCells(userSelectRng As Excel.Range, ByVal isFormula As Boolean, cellType1 As CellType) As Boolean
        If userSelectRng Is Nothing Then
            Return False
        End If
        Dim rngLst As List(Of Excel.Range) = RangeSplitHelper.SplitAndRemove(userSelectRng, True, cellType1)
        If rngLst Is Nothing OrElse rngLst.Count <= 0 Then
            Return False
        End If
        userSelectRng = RangeMergeHelper.UnionRange(rngLst)
        If userSelectRng Is Nothing Then
            Return False
        End If
        Return Me.Read(userSelectRng, isFormula)
    End Function

    Public Function ReadExceptCells(userSelectRng As Excel.Range, ByVal isFormula As Boolean, condType As CondType, ParamArray cellTypes() As CellType) As Boolean
        If userSelectRng Is Nothing Then
            Return False
        End If
        Dim rngLst As List(Of Excel.Range) = RangeSplitHelper.SplitAndRemove(userSelectRng, True, condType, cellTypes)
        If rngLst Is Nothing OrElse rngLst.Count <= 0 Then
            Return False
        End If
        userSelectRng = RangeMergeHelper.UnionRange(rngLst)
        If userSelectRng Is Nothing Then
            Return False
        End If
        Return Me.Read(userSelectRng, isFormula)
    End Function

    ''' <summary>
    ''' All loading paths end here. The selection-dependent caches are cleared first, so merged
    ''' areas, address, sheet name and file path are recomputed for the new selection.
    ''' </summary>
    Private Function Read(ByVal userSelectRng As Excel.Range, ByVal isFormula As Boolean) As Boolean
        If userSelectRng Is Nothing Then
            Return False
        End If
        Me.selectionRange = userSelectRng
        Me.mergeRngLst = Nothing
        Me.rectRangeAddr = ""
        Me.wsName = ""
        Me.fileFullPath = ""
        Me.areaCount = Me.selectionRange.Areas.Count
        Call InitRectRange()
        Call InitRectRangeFlag()
        If Me.rectRange Is Nothing Then
            Return False
        End If
        ' The whole rectangle is read as one block, cells outside the selection included; the
        ' flags decide later which parts Write puts back.
        Dim reader As New SingleAreaDatar()
        If Not reader.Read(Me.rectRange, isFormula) Then
            Return False
        End If
        ' rectData takes its size from the reader and is copied element by element starting at
        ' index 1.
        ReDim rectData(reader.rows, reader.cols)   ''初始化 报表区域 数据

        For row As Integer = 1 To reader.rows
            For col As Integer = 1 To reader.cols
                rectData(row, col) = reader.data(row, col)
            Next
        Next
        Return True

    End Function

    ''//同单区域的 SingleAreaData 一致，写入  data 数据 cell数据类型包括值 和  显示值 可以选择  isFormula参数
    ''//对于 函数值 传入的新区域 函数不变，但是参考的值会随着 新的位置 自动变化. 函数相对引用 或者 绝对引用 行为由系统处理
    ''//可以 无限写入.
    Public Function Write(Optional ByVal tar As Excel.Range = Nothing, Optional ByVal isFormula As Boolean = False) As Boolean
        ' Without a target, the data goes back to rectRange itself.
        If tar Is Nothing Then
            tar = rectRange
        End If
        If tar Is Nothing Or rectData Is Nothing Then
            Return False
        End If
        If Me.rectRange Is Nothing Then
            Return False
        End If
        ' Only the target's enclosing top-left matters; deltax and deltay are the row and column
        ' shift from rectRange.
        tar = RangeMergeHelper.GetAroundRectRange(tar) '获取目标区域
        Dim rngList As List(Of Excel.Range) = RangeMergeHelper.ExtractFlagRange(Me.rectRange, Me.rectRangeFlag, 1)
        Dim row As Integer = Me.rectRange.Row
        Dim col As Integer = Me.rectRange.Column
        Dim deltax As Integer = tar.Row - row
        Dim deltay As Integer = tar.Column - col


        Dim rect As New RECT()
        ' Example: rectRange B2:D4 with flagged rectangles B2:B4 and D2:D4, and target F10, gives
        ' deltax 8 and deltay 4. The first piece takes rectData(1..3, 1) to F10:F12, and the
        ' second takes rectData(1..3, 3) to H10:H12.
        For Each rng As Excel.Range In rngList
            ' innerData is 1-based like rectData and holds exactly the piece's cells, filled row
            ' by row with v and w as its own counters.
            Dim innerData(rng.Rows.Count, rng.Columns.Count) As Object
            Dim v, w As Integer
            v = 1
            w = 1
            rect.left = rng.Column - col + 1
            rect.right = rect.left + rng.Columns.Count - 1
            rect.top = rng.Row - row + 1
            rect.bottom = rect.top + rng.Rows.Count - 1

            For i As Integer = rect.top To rect.bottom
                For j As Integer = rect.left To rect.right
                    innerData(v, w) = rectData(i, j)
                    w = w + 1
                Next
                w = 1
                v = v + 1
            Next

            ''此处对 合并区域的 加入矫正
            Dim rOffset As Integer = 0 '合并单元格带来的偏移
            Dim cOffset As Integer = 0
            ' Applies the same merged-area correction as GetWriteRange, per piece: a fully merged
            ' piece moved down or right is pulled back by its height or width minus one.
            If Not IsDBNull((rng.MergeCells)) AndAlso rng.MergeCells = True Then
                Dim columnCount As Integer
                Dim rowCount As Integer
                columnCount = rng.Columns.Count
                rowCount = rng.Rows.Count
                If deltax > 0 Then
                    rOffset = -(rowCount - 1)
                Else
                    rOffset = 0
                End If
                If deltay > 0 Then
                    cOffset = -(columnCount - 1)
                Else
                    cOffset = 0
                End If
            End If
            Dim trng As Excel.Range = tar.Parent.Range(rng.Offset(deltax, deltay).Address)
            If rOffset <> 0 OrElse cOffset <> 0 Then
                trng = trng.Offset(rOffset, cOffset)
            End If
            Call SingleAreaDatar.WriteOuterData(trng, innerData, 1, isFormula)
        Next
        Return True
    End Function

    ''' <summary>
    ''' Builds the address with RangeHelper.GenerateCellAddress from the cached rectangle address
    ''' and the two indices, then prefixes the sheet name; it returns an empty string when there is
    ''' no rectangle.
    ''' </summary>
    Public Overrides Function GetReportWsCellAddress(rowIndex As Integer, colIndex As Integer) As String
        If Me.rectRange Is Nothing Then
            Return ""
        End If
        If Me.rectRangeAddr = "" Then
            ' Address(0, 0, 1) gives a relative A1-style address. It and the sheet name are cached
            ' on first use until Read changes rectRange.
            Me.rectRangeAddr = Me.rectRange.Address(0, 0, 1)
        End If
        If Me.wsName = "" Then
            Me.wsName = Me.rectRange.Worksheet.Name
        End If

        Dim cn As String = RangeHelper.GenerateCellAddress(Me.rectRangeAddr, rowIndex, colIndex, False)

        Return wsName + "!" + cn
    End Function

    ''' <summary>
    ''' Caches for the report overrides; an empty value is filled from rectRange on next use, and
    ''' Read clears all three.
    ''' </summary>
    Dim wsName As String = ""
    Dim rectRangeAddr As String = ""
    Dim fileFullPath As String = ""

    ''' <summary>
    ''' Returns the full path of the workbook that owns the rectangle's sheet, taken from
    ''' Worksheet.Parent and cached after first use.
    ''' </summary>
    Public Overrides Function GetReportFilePath() As String
        If Me.rectRange Is Nothing Then
            Return ""
        End If

        If Me.fileFullPath = "" Then
            Dim wb As Excel.Workbook = Me.rectRange.Worksheet.Parent
            Me.fileFullPath = wb.FullName
        End If

        Return fileFullPath
    End Function

    ''' <summary>
    ''' Fills the same caches as the two methods above and returns sheet name, cell address and file
    ''' path separately; without a rectangle an empty ReportCellInfo comes back.
    ''' </summary>
    Public Overrides Function GetReportCellInfo(rowIndex As Integer, colIndex As Integer) As ReportCellInfo
        Dim info = New ReportCellInfo()
        If Me.rectRange Is Nothing Then
            Return info
        End If
        If Me.fileFullPath = "" Then
            Dim wb As Excel.Workbook = Me.rectRange.Worksheet.Parent
            Me.fileFullPath = wb.FullName
        End If
        If Me.rectRangeAddr = "" Then
            Me.rectRangeAddr = Me.rectRange.Address(0, 0, 1)
        End If
        If Me.wsName = "" Then
            Me.wsName = Me.rectRange.Worksheet.Name
        End If

        Dim cn As String = RangeHelper.GenerateCellAddress(Me.rectRangeAddr, rowIndex, colIndex, False)
        info.WsName = Me.wsName
        info.CellAddress = cn
        info.FilePath = Me.fileFullPath

        Return info
    End Function

End Class
