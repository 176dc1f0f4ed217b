Imports Microsoft.Office.Interop
Imports VelnoMex.Utils


''' <summary>range split to cell range array</summary>
Public Class RangeSplit

    ''' the max cell number for range
    Private Const MaxCellCount As Integer = 100000
    Private tar As Excel.Range = Nothing
    Private rngLst As New System.Collections.Generic.List(Of Excel.Range)

    ''' <summary>
    ''' Zero or a negative value turns off every limit check in this class.
    ''' </summary>
    Private limitBlockMaxNum As Integer = 0

    ''' <summary>
    ''' Set when any block count passes the limit. No member sets it back to False.
    ''' </summary>
    Private _isMoreThanLimitBlock As Boolean = False

    ''' <summary>
    ''' Is  more than the limit block?
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsMoreThanLimitBlock As Boolean
        Get
            Return Me._isMoreThanLimitBlock
        End Get

    End Property

    ''' <summary>
    ''' get the range list
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>
    ''' 获取结果集合
    ''' </remarks>
    Public ReadOnly Property RangeList As System.Collections.Generic.List(Of Excel.Range)
        Get
            ' Extract, Remove and SplitVisbleAndHidden assign a new list to rngLst, so a
            ' reference taken from this property before those calls still holds the old
            ' blocks.
            Return Me.rngLst
        End Get
    End Property


    ''' <summary>
    ''' construction func
    ''' </summary>
    ''' <param name="_tar"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal _tar As Excel.Range, Optional ByVal limitBlockCount As Integer = 0)
        ' tar and the limit must be assigned before SplitToRangeList, since that method reads
        ' both.
        Me.tar = _tar
        Me.limitBlockMaxNum = limitBlockCount
        Me.SplitToRangeList()
    End Sub

    ''' <summary>
    ''' split the target then get the split result
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SplitToRangeList() As Boolean

        rngLst.Clear()
        '1.validate the target range is empty or not
        If tar Is Nothing Then
            ' With no target, the list stays empty.
            Return False
        End If
        '2. split to many range 
        Dim cnt As Integer = tar.Areas.Count
        For i As Integer = 1 To cnt
            ' Areas is indexed from 1. Each area is a rectangle and is split on its own.
            Dim oneRang As Excel.Range = tar.Areas(i)
            '2.1 split this range to several blockes by columns
            Me.SplitOneAreaByCol(oneRang)
        Next
        '3. return the splited result
        Return False
    End Function

    ''' <summary>
    ''' split the big range to blockes by columns
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' if the range's rows are more than the 100000,then split by rows
    ''' if the range's rows are less than the 100000,then split by columns
    ''' </remarks>
    Private Function SplitOneAreaByCol(ByVal rng As Excel.Range) As Boolean

        Try
            '1.validate this range is bigger than the max cell count
            If rng.CountLarge <= MaxCellCount Then

                ' CountLarge is used because Count can overflow on a very large selection such
                ' as a whole sheet.
                rngLst.Add(rng)
                Return True
            End If
            '2. the big range split by column
            Dim rowCnt As Integer = rng.Rows.Count
            ' In the branch below, rowCnt is under MaxCellCount, which keeps the columns per
            ' block at 1 or more, so the division and Mod never see zero.
            Dim cloCnt As Integer = rng.Columns.Count

            ''the rows are less than the maxcellcount
            If rowCnt < MaxCellCount Then
                '2.1 the one block's column count
                Dim onwBlockColCount As Integer = Math.Floor(MaxCellCount / rowCnt)
                '2.2  all split block count
                Dim blockCount As Integer = Math.Floor(cloCnt / onwBlockColCount)
                ' Rounds the block count up: 300 rows by 1000 columns gives 333 columns per
                ' block (99,900 cells), and 1000 Mod 333 = 1, so 4 blocks with the last one a
                ' single column wide.
                If cloCnt Mod onwBlockColCount <> 0 Then
                    blockCount = blockCount + 1
                End If

                If Me.limitBlockMaxNum > 0 Then
                    If Me.rngLst.Count + blockCount > Me.limitBlockMaxNum Then
                        Me._isMoreThanLimitBlock = True
                        ' Returning here adds none of this area's blocks. SplitToRangeList
                        ' still goes on with the next area.
                        Return False
                    End If
                End If
                '2.3 one by one get the block and add to list
                Dim startCol As Integer = 0
                For j As Integer = 0 To (blockCount - 1)
                    '2.3.1 resize (startCol,0) to (rowcnt,onwBlockColCount)
                    startCol = j * onwBlockColCount + 1
                    ' Columns still left in the area. This caps the last block so it does not
                    ' reach past the area's right edge.
                    Dim onemax As Integer = cloCnt - j * onwBlockColCount
                    Dim oneCol As Integer = onwBlockColCount
                    If oneCol > onemax Then
                        oneCol = onemax
                    End If

                    ' Cells(1, startCol) is relative to the area's top-left cell, and every
                    ' block keeps the area's full height.
                    Dim newRng As Excel.Range = rng.Cells(1, startCol).Resize(rowCnt, oneCol)
                    Me.rngLst.Add(newRng)
                Next
                Return True
            End If

            ''2. the rows count is bigger than the maxcellcount,split the range by row
            If rowCnt >= MaxCellCount Then

                '2.1 divided to some rows count
                Dim onwBlockRowCount As Integer = Math.Floor(rowCnt / MaxCellCount)
                ' Chunks per column, rounded up: 1,048,576 rows gives 10 full chunks plus
                ' 48,576 rows, so 11.
                If rowCnt Mod MaxCellCount <> 0 Then
                    onwBlockRowCount = onwBlockRowCount + 1
                End If


                If Me.limitBlockMaxNum > 0 Then
                    ' Each column is cut separately, so the total is columns times chunks: 3
                    ' columns of 1,048,576 rows give 33 blocks, which passes a limit of 20.
                    ' Blocks of earlier areas count too.
                    If Me.rngLst.Count + (cloCnt * onwBlockRowCount) > Me.limitBlockMaxNum Then
                        Me._isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
                ''loop the column and row
                For onecol As Integer = 1 To cloCnt

                    Dim startRow As Integer = 0
                    For k As Integer = 1 To onwBlockRowCount

                        ' Each block is a one-column strip of at most MaxCellCount rows, so no
                        ' block exceeds MaxCellCount cells.
                        Dim onerow As Integer = MaxCellCount
                        If onerow > (rowCnt - startRow) Then
                            onerow = (rowCnt - startRow)
                            ' Guards against adding an empty strip once all rows of the column
                            ' are used.
                            If onerow = 0 Then
                                Exit For
                            End If
                        End If

                        ' Cells is relative to rng, so startRow and onecol are offsets inside
                        ' the area, not sheet coordinates.
                        Dim newRng As Excel.Range = rng.Cells(startRow + 1, onecol).Resize(onerow, 1)

                        Me.rngLst.Add(newRng)
                        startRow += onerow
                    Next
                Next
                Return True
            End If
        Catch ex As Exception
            ' An error in one area is only logged. Blocks added for that area before the error
            ' stay, and the remaining areas are still split.
            Log.Err("SplitOneAreaByCol：" & ex.Message)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' extract the block by the visible and invisible condition
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SplitVisbleAndHidden() As Boolean
        ' Results are built in a separate list so that rngLst changes only after every block
        ' has been processed.
        Dim resultLst As New System.Collections.Generic.List(Of Excel.Range)
        Try
            '1. split each block to visible and hidden
            Dim blockCount As Integer = Me.rngLst.Count
            For i As Integer = 1 To blockCount
                Dim oneRng As Excel.Range = Me.rngLst(i - 1)
                '1.1 splite the visble cell ,then add to the result list
                Dim visbleLst As System.Collections.Generic.List(Of Excel.Range) = Me.ExtractBlock(oneRng, CellType.VisibleCell)
                ' For each block, its visible pieces come before its hidden pieces.
                If Not visbleLst Is Nothing AndAlso visbleLst.Count > 0 Then
                    resultLst.AddRange(visbleLst)
                End If

                If Me.limitBlockMaxNum > 0 Then
                    If resultLst.Count > Me.limitBlockMaxNum Then
                        Me._isMoreThanLimitBlock = True
                        ' Returning here leaves rngLst as it was before the call, because the
                        ' assignment is skipped.
                        Return False
                    End If
                End If
                '2.2 splite the hidden cell ,then add to the result list
                Dim hiddenLst As System.Collections.Generic.List(Of Excel.Range) = Me.ExtractBlock(oneRng, CellType.HiddenCell)
                If Not hiddenLst Is Nothing AndAlso hiddenLst.Count > 0 Then
                    resultLst.AddRange(hiddenLst)
                End If
                If Me.limitBlockMaxNum > 0 Then
                    If resultLst.Count > Me.limitBlockMaxNum Then
                        Me._isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
            Next
            ''2. change the resultlst to rangeLst
            Me.rngLst = resultLst

        Catch ex As System.Exception
            ' After a logged exception rngLst keeps its previous blocks, and False is returned.
            Log.Err(ex.ToString())
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    '''  Splits the specified Celltype.
    ''' </summary>
    ''' <param name="cellTypes">The cell types.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Extract(condType As CondType, ParamArray cellTypes() As CellType) As Boolean
        Dim typeLst As New List(Of CellType)
        If Not cellTypes Is Nothing AndAlso cellTypes.Count > 0 Then
            For Each oneType As CellType In cellTypes
                ' Default entries are dropped. If only Default was passed, the list is empty
                ' and the overload returns False without touching the blocks.
                If oneType <> CellType.Default Then
                    typeLst.Add(oneType)
                End If
            Next
        End If
        Return Me.Extract(condType, typeLst)
    End Function


    ''' <summary>
    '''  Splits the specified list.
    ''' </summary>
    ''' <param name="typeLst">The list.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Extract(condType As CondType, ByVal typeLst As List(Of CellType)) As Boolean
        ' An empty type list leaves the blocks unchanged.
        If typeLst Is Nothing OrElse typeLst.Count = 0 Then
            Return False
        End If
        Dim resultLst As New List(Of Excel.Range)
        Try
            '1. extract each block by the cell types
            Dim blockCount As Integer = Me.rngLst.Count
            For i As Integer = 1 To blockCount
                Dim oneRng As Excel.Range = Me.rngLst(i - 1)
                Dim tempRng As Excel.Range = Nothing
                For Each oneType As CellType In typeLst
                    '1.1 get the cells of this type
                    Dim typeLst1 As List(Of Excel.Range) = Me.ExtractBlock(oneRng, oneType)

                    Dim unionType As Excel.Range = Nothing
                    If Not typeLst1 Is Nothing AndAlso typeLst1.Count > 0 Then
                        ' Merges the matching pieces into one range so they can be intersected
                        ' or joined with other ranges.
                        unionType = RangeMergeHelper.UnionRange(typeLst1)
                    End If
                    If tempRng Is Nothing Then
                        tempRng = unionType
                    Else
                        '1.2 combine with the former types by the condition
                        If condType = CondType.AndCond Then
                            If unionType Is Nothing Then
                                tempRng = Nothing
                            Else
                                ' Application.Intersect returns Nothing when the ranges do not
                                ' overlap.
                                tempRng = oneRng.Application.Intersect(tempRng, unionType)
                            End If
                        ElseIf condType = CondType.OrCond Then
                            If unionType Is Nothing Then
                                ' A type with no cells is skipped, so it cannot erase the
                                ' cells matched by earlier types.
                                Continue For
                            Else
                                tempRng = oneRng.Application.Union(tempRng, unionType)
                            End If
                        End If

                    End If
                    If condType = CondType.AndCond AndAlso tempRng Is Nothing Then Exit For
                Next
                ' A block with no matching cells adds nothing, so Extract can leave the list
                ' empty.
                If Not tempRng Is Nothing Then
                    ' Each area of the combined range becomes its own block, so the limit
                    ' below counts areas, not source blocks.
                    For Each rng As Excel.Range In tempRng.Areas
                        resultLst.Add(rng)
                    Next
                End If

                ' Checked after every block. On passing the limit the method returns before
                ' rngLst is replaced, so the earlier blocks remain.
                If Me.limitBlockMaxNum > 0 Then
                    If resultLst.Count > Me.limitBlockMaxNum Then
                        Me._isMoreThanLimitBlock = True
                        Return False
                    End If
                End If

            Next
            ''2. change the resultlst to rangeLst
            Me.rngLst = resultLst

        Catch ex As System.Exception
            ' After a logged exception rngLst keeps its previous blocks, and False is returned.
            Log.Err(ex.ToString())
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Removes the specified cell types.
    ''' </summary>
    ''' <param name="cellTypes">The cell types.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Remove(condType As CondType, ParamArray cellTypes() As CellType) As Boolean
        Dim typeLst As New List(Of CellType)
        If Not cellTypes Is Nothing AndAlso cellTypes.Count > 0 Then
            For Each oneType As CellType In cellTypes
                If oneType <> CellType.Default Then
                    typeLst.Add(oneType)
                End If
            Next
        End If
        Return Me.Remove(condType, typeLst)
    End Function

    ''' <summary>
    ''' remove the condition block
    ''' </summary>
    ''' <param name="typeLst">The list.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Remove(condType As CondType, ByVal typeLst As List(Of CellType)) As Boolean

        If typeLst Is Nothing OrElse typeLst.Count = 0 Then
            Return False
        End If
        Dim resultLst As New List(Of Excel.Range)
        Try
            '1. remove the cell types from each block
            Dim blockCount As Integer = Me.rngLst.Count
            For i As Integer = 1 To blockCount
                Dim oneRng As Excel.Range = Me.rngLst(i - 1)
                Dim tempRng As Excel.Range = Nothing
                For Each oneType As CellType In typeLst
                    '1.1 get the cells of this type
                    Dim typeLst1 As List(Of Excel.Range) = Me.ExtractBlock(oneRng, oneType)
                    Dim unionType As Excel.Range = Nothing
                    If Not typeLst1 Is Nothing AndAlso typeLst1.Count > 0 Then
                        unionType = RangeMergeHelper.UnionRange(typeLst1)
                    End If
                    If tempRng Is Nothing Then
                        tempRng = unionType
                    Else
                        '1.2 combine with the former types by the condition

                        If condType = CondType.AndCond Then
                            If unionType Is Nothing Then
                                tempRng = Nothing
                            Else
                                tempRng = oneRng.Application.Intersect(tempRng, unionType)
                            End If
                        ElseIf condType = CondType.OrCond Then
                            If unionType Is Nothing Then
                                Continue For
                            Else
                                tempRng = oneRng.Application.Union(tempRng, unionType)
                            End If
                        End If
                    End If
                    If condType = CondType.AndCond AndAlso tempRng Is Nothing Then Exit For
                Next
                If Not tempRng Is Nothing Then
                    ' A block with matching cells is replaced by the pieces InverseRange gives
                    ' for the block and those cells.
                    Dim inverseLst As List(Of Excel.Range) = RangeMergeHelper.InverseRange(oneRng, tempRng)
                    If Not inverseLst Is Nothing AndAlso inverseLst.Count > 0 Then
                        resultLst.AddRange(inverseLst)
                    End If
                Else
                    If tempRng Is Nothing Then
                        ' A block with no matching cells is kept whole.
                        resultLst.Add(oneRng)
                    End If
                End If

                ' Checked after every block. Returning here leaves rngLst unchanged.
                If Me.limitBlockMaxNum > 0 Then
                    If resultLst.Count > Me.limitBlockMaxNum Then
                        Me._isMoreThanLimitBlock = True
                        Return False
                    End If
                End If
            Next
            ''2. change the resultlst to rangeLst
            Me.rngLst = resultLst
        Catch ex As System.Exception
            Log.Err(ex.ToString())
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' get cell block by condtion 
    ''' (because the get merge cell or visible cell is not same to the normal special cell)
    ''' </summary>
    ''' <param name="rectRng">the big rectangle range</param>
    ''' <param name="cellType1">the special cell type(value with xlCellType)</param>
    ''' <returns>the block rang</returns>
    ''' <remarks></remarks>
    Private Function ExtractBlock(ByVal rectRng As Excel.Range, cellType1 As CellType) As List(Of Excel.Range)

        Dim resultLst As New List(Of Excel.Range)
        '1.判断区域为空
        If rectRng Is Nothing Then
            Return resultLst
        ElseIf rectRng.CountLarge = 1 Then
            If Not Me.SpecialOneCell(rectRng, cellType1) Is Nothing Then
                resultLst.Add(rectRng)
            End If
            Return resultLst
        End If
        ''2. 条件不为1,需要遍历
        Dim specialBlock As Excel.Range = Nothing
        ' SpecialCells raises an error when no cell matches, and this empty catch turns that
        ' into an empty result list instead of a failure.
        Try

            ''special get block by condition
            Select Case cellType1
                '空值
                Case CellType.BlankCell
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)
                Case CellType.VisibleCell
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)

                Case CellType.HiddenCell
                    Try
                        specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeVisible)
                        ' XlCellType has no hidden-cell type, so hidden cells are derived from
                        ' the visible ones through InverseRange.
                        Return RangeMergeHelper.InverseRange(rectRng, specialBlock)
                    Catch ex As Exception
                        ' Reached when no visible cell exists, because SpecialCells raises an
                        ' error then, so the whole block is treated as hidden.
                        specialBlock = rectRng
                        Exit Select
                    End Try

                Case CellType.CommentCell
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeComments)
                '带常量的单元格
                Case CellType.Constant
                    ' Combining all four value flags selects every constant cell, whatever its
                    ' value type.
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeConstants, Excel.XlSpecialCellsValue.xlTextValues Or Excel.XlSpecialCellsValue.xlErrors Or Excel.XlSpecialCellsValue.xlLogical Or Excel.XlSpecialCellsValue.xlNumbers)
                Case CellType.Constant_Logic
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeConstants, Excel.XlSpecialCellsValue.xlLogical)
                Case CellType.Constant_Text
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeConstants, Excel.XlSpecialCellsValue.xlTextValues)
                Case CellType.Constant_Number
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeConstants, Excel.XlSpecialCellsValue.xlNumbers)
                Case CellType.Constant_Error
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeConstants, Excel.XlSpecialCellsValue.xlErrors)
                '带公式的单元格
                Case CellType.Formula
                    ' Combining all four value flags selects every formula cell, whatever its
                    ' result type.
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeFormulas, Excel.XlSpecialCellsValue.xlTextValues Or Excel.XlSpecialCellsValue.xlErrors Or Excel.XlSpecialCellsValue.xlLogical Or Excel.XlSpecialCellsValue.xlNumbers)
                Case CellType.Formula_Logic
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeFormulas, Excel.XlSpecialCellsValue.xlLogical)
                Case CellType.Formula_Text
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeFormulas, Excel.XlSpecialCellsValue.xlTextValues)
                Case CellType.Formula_Number
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeFormulas, Excel.XlSpecialCellsValue.xlNumbers)
                Case CellType.Formula_Error
                    specialBlock = rectRng.SpecialCells(Excel.XlCellType.xlCellTypeFormulas, Excel.XlSpecialCellsValue.xlErrors)

            End Select


        Catch ex As Exception
        End Try

        If Not specialBlock Is Nothing Then
            For Each childRang As Excel.Range In specialBlock.Areas
                resultLst.Add(childRang)
            Next
        End If

        Return resultLst
    End Function

    ''' <summary>
    ''' get cell block by condtion 
    ''' (because the get merge cell or visible cell is not same to the normal special cell)
    ''' </summary>
    ''' <param name="oneCell">if merge,then get return the merge,else return multi celll</param>
    ''' <param name="cellType1">the special cell type(value with xlCellType)</param>
    ''' <returns>if match then return the range,else return nothing</returns>
    ''' <remarks></remarks>
    Private Function SpecialOneCell(ByVal oneCell As Excel.Range, cellType1 As CellType) As Excel.Range

        If oneCell Is Nothing Then
            Return Nothing
        ElseIf oneCell.CountLarge > 1 Then
            Return oneCell
        End If

        Dim app As Excel.Application = oneCell.Application


        '2) judge by condition
        Select Case cellType1
            ' Default never matches a cell.
            Case CellType.Default
                Return Nothing
            ' CountBlank also counts a cell whose formula returns empty text, so such a cell
            ' matches BlankCell.
            Case CellType.BlankCell : If app.WorksheetFunction.CountBlank(oneCell) = 1 Then Return oneCell
            ' Only the cell's own row and column Hidden flags are read.
            Case CellType.VisibleCell : If oneCell.EntireRow.Hidden = False And oneCell.EntireColumn.Hidden = False Then Return oneCell
            Case CellType.HiddenCell : If oneCell.EntireRow.Hidden = True Or oneCell.EntireColumn.Hidden = True Then Return oneCell
            Case CellType.CommentCell : If Not oneCell.Comment Is Nothing Then Return oneCell
            '带常量的单元格
            Case CellType.Constant
                If oneCell.HasFormula = False Then
                    Dim val As Object = oneCell.Value()
                    If Not val Is Nothing Then

                        ' A constant whose value converts to empty text does not count.
                        If val.ToString.Length > 0 Then
                            Return oneCell
                        Else
                            Return Nothing
                        End If

                    Else
                        Return Nothing
                    End If
                End If

            Case CellType.Constant_Logic
                If oneCell.HasFormula = False Then
                    Dim val As Object = oneCell.Value()
                    If Not val Is Nothing Then
                        ' Value gives a Boolean only for TRUE or FALSE cells, so other
                        ' constants fall through to Nothing.
                        If val.GetType.Equals(GetType(Boolean)) Then
                            Return oneCell
                        End If
                    Else
                        Return Nothing
                    End If
                End If
            Case CellType.Constant_Text
                If oneCell.HasFormula = False Then
                    Dim val As Object = oneCell.Value()
                    If Not val Is Nothing Then
                        If val.GetType.Equals(GetType(String)) Then
                            Return oneCell
                        End If
                    Else
                        Return Nothing
                    End If

                End If
            Case CellType.Constant_Number
                If oneCell.HasFormula = False Then
                    Dim val As Object = oneCell.Value()
                    If Not val Is Nothing Then
                        ' Value, unlike Value2, returns a Date for date-formatted cells and a
                        ' Decimal for currency-formatted cells, so those cells fail this
                        ' Double test.
                        If val.GetType.Equals(GetType(Double)) Then
                            Return oneCell
                        End If
                    Else
                        Return Nothing
                    End If

                End If
            Case CellType.Constant_Error
                If oneCell.HasFormula = False Then
                    Dim val As Object = oneCell.Value()
                    If ExcelErrorHelper.IsError(val) Then
                        Return oneCell
                    End If
                End If

            '带公式的单元格
            Case CellType.Formula : If oneCell.HasFormula = True Then Return oneCell

            Case CellType.Formula_Logic
                If oneCell.HasFormula = True Then
                    Dim val As Object = oneCell.Value()
                    If Not val Is Nothing Then
                        If val.GetType.Equals(GetType(Boolean)) Then
                            Return oneCell
                        End If
                    Else
                        Return Nothing
                    End If

                End If
            Case CellType.Formula_Text
                If oneCell.HasFormula = True Then
                    Dim val As Object = oneCell.Value()
                    If Not val Is Nothing Then
                        If val.GetType.Equals(GetType(String)) Then
                            Return oneCell
                        End If
                    Else
                        Return Nothing
                    End If

                End If
            Case CellType.Formula_Number
                If oneCell.HasFormula = True Then
                    Dim val As Object = oneCell.Value()

                    If Not val Is Nothing Then
                        ' Same Double test as Constant_Number, so formulas that show dates or
                        ' currency do not match.
                        If val.GetType.Equals(GetType(Double)) Then
                            Return oneCell
                        End If
                    Else
                        Return Nothing
                    End If

                End If
            Case CellType.Formula_Error
                If oneCell.HasFormula = True Then
                    Dim val As Object = oneCell.Value()
                    If ExcelErrorHelper.IsError(val) Then
                        Return oneCell
                    End If
                End If
        End Select

        ' Reached when a case did not return, for example a formula cell tested against a
        ' Constant type.
        Return Nothing
    End Function


End Class
