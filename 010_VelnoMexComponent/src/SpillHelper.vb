' Splits Excel or WPS ranges into cells that belong to dynamic-array spill blocks and cells that
' don't, using the late-bound HasSpill, SpillParent and SpillingToRange properties. Most public
' entry points first test GLB.isWPS and GLB.ExcelVersion and return False, Nothing or an empty
' list on hosts below the supported version. The rectangle-based methods call FillSpillFlag to
' build a 1-based 0/1 grid over the range. They then either hand that grid to RangeMergeHelper to
' group flagged or unflagged cells, or scan it with GetNextFlag to collect each whole spill block
' once. SplitSpillRange and SplitNoSpillRange work differently, through SpecialCells and range
' inversion.
Imports Microsoft.Office.Interop
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Public Class SpillHelper
    ''' <summary>
    ''' True only when HasSpill returns a real Boolean True. Any other result type, or an exception
    ''' from the late-bound call (a Nothing range included), gives False.
    ''' </summary>
    Public Shared Function IsAllSpill(rng As Excel.Range) As Boolean
        ' Non-WPS hosts below version 16 and WPS hosts below version 12 are treated as having no
        ' spill support. Most methods below open with the same pair of checks.
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return False
        Dim ret = False
        Try
            Dim a = CObj(rng).HasSpill
            If Not TypeOf (a) Is Boolean Then
                ret = False
            Else
                ret = CBool(a)
            End If
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' hasspill = true 属性,
    ''' 严谨判定
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    Public Shared Function HasSpillRange(rng As Excel.Range) As Boolean
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return False
        If rng Is Nothing Then Return False
        Dim ret = False
        Try
            Dim a = CObj(rng).HasSpill
            ' A non-Boolean result counts as True here, the reverse of IsAllSpill. Callers
            ' therefore read an undecided answer as "may contain spill" and go on to inspect the
            ' cells.
            If Not TypeOf (a) Is Boolean Then
                ret = True
            Else
                ret = CBool(a)
            End If
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' 返回溢出父单元格 无则为空
    ''' </summary>
    ''' <param name="oneCell"></param>
    ''' <returns></returns>
    Public Shared Function GetSpillParent(oneCell As Excel.Range) As Excel.Range
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return Nothing
        If oneCell Is Nothing Then Return Nothing
        ' Only the top-left cell is inspected for multi-cell input.
        If oneCell.CountLarge > 1 Then
            oneCell = oneCell.Cells(1, 1)
        End If
        Dim hasSpill As Boolean = False
        ' This call has no Try around it, so a failure of the late-bound property reaches the
        ' caller. A non-Boolean result is read as no spill.
        Dim retObj = CObj(oneCell).HasSpill
        If TypeOf retObj Is Boolean Then
            If CBool(retObj) Then hasSpill = True
        End If
        If hasSpill = True Then
            Return CObj(oneCell).SpillParent
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' 返回溢出父单元格 无则为空 hasspill为true 获取整个选区
    ''' </summary>
    ''' <param name="oneCell"></param>
    ''' <returns></returns>
    Public Shared Function GetFullSpillRange(oneCell As Excel.Range) As Excel.Range
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return Nothing
        If oneCell Is Nothing Then Return Nothing
        If oneCell.CountLarge > 1 Then
            oneCell = oneCell.Cells(1, 1)
        End If
        Dim parent = SpillHelper.GetSpillParent(oneCell)
        If parent IsNot Nothing Then
            ' SpillingToRange of the parent is the whole block its formula spills into, so every
            ' cell of one block yields the same range.
            Return CObj(parent).SpillingToRange
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Flags are built over the bounding rectangle of all areas. The groups flagged 1 are then
    ''' intersected with each single cell of rng and unioned, which keeps only the selected cells
    ''' that lie in spill blocks. The result is Nothing when none do.
    ''' </summary>
    Public Shared Function ExtractSpillRange(rng As Excel.Range) As Excel.Range
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return Nothing
        If rng Is Nothing Then Return Nothing
        Dim rectrng = RangeMergeHelper.GetAroundRectRange(rng)
        Dim hasSpill = HasSpillRange(rectrng)
        If hasSpill = False Then Return Nothing
        Dim flag(1, 1) As Integer
        Dim flagRange As Excel.Range = Nothing
        FillSpillFlag(rectrng, flagRange, flag)
        Dim flagGroupRange = RangeMergeHelper.ExtractFlagRange(flagRange, flag, 1)
        If flagGroupRange.Count <= 0 Then Return Nothing
        Dim groups As New List(Of Excel.Range)
        ' Every cell becomes its own group, so a selection of N cells is intersected N times.
        For Each r As Excel.Range In rng
            groups.Add(r)
        Next
        Return RangeMergeHelper.IntersectGroupRange(flagGroupRange, groups, MergeRangeStyle.Union)
    End Function
    ''' <summary>
    ''' 剔除溢出
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    Public Shared Function ExcludeSpillRange(rng As Excel.Range) As Excel.Range
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return Nothing
        If rng Is Nothing Then Return Nothing
        Dim rectrng = RangeMergeHelper.GetAroundRectRange(rng)
        Dim hasSpill = HasSpillRange(rectrng)
        ' When the bounding rectangle has no spill at all, the result is Nothing rather than rng
        ' itself.
        If hasSpill = False Then Return Nothing
        Dim flag(1, 1) As Integer
        Dim flagRange As Excel.Range = Nothing
        FillSpillFlag(rectrng, flagRange, flag)
        ' Same steps as ExtractSpillRange but grouping value 0, so the result is the selected
        ' cells outside every spill block.
        Dim flagGroupRange = RangeMergeHelper.ExtractFlagRange(flagRange, flag, 0)
        If flagGroupRange.Count <= 0 Then Return Nothing
        Dim groups As New List(Of Excel.Range)
        For Each r As Excel.Range In rng
            groups.Add(r)
        Next
        Return RangeMergeHelper.IntersectGroupRange(flagGroupRange, groups, MergeRangeStyle.Union)
    End Function
    ''' <summary>
    ''' 将选区内在的所有全溢出区域返回list
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    Public Shared Function ExtractFullSpillRanges(rng As Excel.Range) As List(Of Excel.Range)
        ' Blocks are keyed by Address, so one block reached from two areas is listed once. For
        ' example, areas A1:B2 and C3:C4 both touching a block B2:C3 give a single entry.
        Dim ret As New Dictionary(Of String, Excel.Range)
        For Each a As Excel.Range In rng.Areas
            Dim areaList = ExtractFullSpillRanges_OneArea(a)
            For Each x In areaList
                If ret.ContainsKey(x.Address) = False Then ret.Add(x.Address, x)
            Next
        Next
        Return ret.Values.ToList
    End Function
    ''' <summary>
    ''' 获取全溢出列表
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    Private Shared Function ExtractFullSpillRanges_OneArea(rng As Excel.Range) As List(Of Excel.Range)
        Dim ret As New List(Of Excel.Range)
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return ret
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return ret
        If rng Is Nothing Then Return ret
        ' Only the first area is examined; multi-area input is split by the caller.
        If rng.Areas.Count > 1 Then rng = rng.Areas(1)
        Dim hasSpill = HasSpillRange(rng)
        If hasSpill = False Then Return ret
        Dim flag(1, 1) As Integer
        Dim flagRange As Excel.Range = Nothing
        FillSpillFlag(rng, flagRange, flag)
        Dim spillRanges As New Dictionary(Of String, Excel.Range)
        Dim pt As New POINTAPI
        Dim startX As Integer = 1
        Dim startY As Integer = 1
        Dim rangeX = flagRange.Row
        Dim rangeY = flagRange.Column
        Dim rangeRows = flagRange.Rows.Count
        Dim rangeCols = flagRange.Columns.Count
        ' Scans the grid row by row, resuming at the last hit. Each new block clears the flags of
        ' all its cells inside the grid, so later cells of the same block are skipped. If a cell
        ' is still flagged on the next pass, the duplicate-address branch clears it, so the loop
        ' always moves on.
        While GetNextFlag(flag, startX, startY, pt)
            startX = pt.x
            startY = pt.y
            ' Range indexing is relative to flagRange, so (1,1) is its top-left cell, matching the
            ' flag grid.
            Dim t As Excel.Range = flagRange(pt.x, pt.y)
            Dim oneSpill = GetFullSpillRange(t)
            If oneSpill Is Nothing Then
                flag(pt.x, pt.y) = 0
                Continue While
            End If
            If spillRanges.ContainsKey(oneSpill.Address) Then
                flag(pt.x, pt.y) = 0
                Continue While
            End If
            spillRanges.Add(oneSpill.Address, oneSpill)
            ' 去除选区内属于溢出区域 剔除溢出区域
            Dim oneOffsetX = oneSpill.Row - rangeX
            Dim oneOffsetY = oneSpill.Column - rangeY
            For i = 1 To oneSpill.Rows.Count
                For k = 1 To oneSpill.Columns.Count
                    Dim rx = oneOffsetX + i
                    Dim ry = oneOffsetY + k
                    ' Blocks can reach past the area; cells outside the grid are ignored.
                    If rx >= 1 And rx <= rangeRows And ry >= 1 And ry <= rangeCols Then
                        flag(rx, ry) = 0
                    End If
                Next
            Next
        End While
        Return spillRanges.Values.ToList
    End Function
    ''' <summary>
    ''' 是否包含跨部分列
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <returns></returns>
    Public Shared Function HasPartSpillFormula(rng As Excel.Range) As Boolean
        ' Returns True as soon as any spill block found in an area is not wholly inside that area.
        ' For example, area A1:A2 with a block A1:A5 gives True. The end log line is written only
        ' on the False path.
        CommHelper.PR("HasPartSpillFormula start")
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return False
        If rng Is Nothing Then Return False
        For Each area As Excel.Range In rng.Areas
            Dim spillItems = ExtractFullSpillRanges_OneArea(area)
            For Each sr In spillItems
                Dim a = RangeHelper.IsContainRange(area, sr)
                ' 有一个不包含
                If a = False Then Return True
            Next
        Next
        CommHelper.PR("HasPartSpillFormula end")
        Return False
    End Function
    ''' <summary>
    ''' 1为溢出区域
    ''' 非区域为0
    ''' flagRange的左上角为1 1 的位置
    ''' </summary>
    ''' <param name="rng"></param>
    ''' <param name="flag"></param>
    ''' <returns></returns>
    Private Shared Function FillSpillFlag(rng As Excel.Range, ByRef flagRange As Excel.Range, ByRef flag(,) As Integer) As Boolean
        If rng Is Nothing Then Return False
        ' Reads the range twice through MultiAreaDatar with different options. A cell is flagged 1
        ' when the first reading holds a value but the second holds Nothing or an empty string. If
        ' the two readings differ in size, the method returns False before flagRange or flag is
        ' assigned.
        Dim b1 As New MultiAreaDatar
        b1.Read(rng, False, False)
        Dim b2 As New MultiAreaDatar
        b2.Read(rng, True)
        If b1.rows <> b2.rows Or b1.cols <> b2.cols Then Return False
        flagRange = b1.rectRange
        ' ReDim gives 0-based bounds, so row 0 and column 0 are unused padding. rectData and flag
        ' then share the same 1-based (row, column) positions.
        ReDim flag(b1.rows, b1.cols)
        For i = 0 To b1.rows
            For j = 1 To b1.cols
                flag(i, j) = 0
            Next
        Next
        For i = 1 To b1.rows
            For j = 1 To b1.cols
                Dim av = b1.rectData(i, j)
                Dim sv = b2.rectData(i, j)
                If av Is Nothing Then Continue For
                If sv Is Nothing OrElse String.IsNullOrEmpty(CStr(sv)) Then
                    flag(i, j) = 1
                End If
            Next
        Next
        ' flag里面有不属于溢出的
        Dim offsetX = rng.Row
        Dim offsetY = rng.Column
        Dim ranges = RangeSplitHelper.SplitAndExtract(rng, False, CellType.Formula)
        For Each r In ranges
            Dim b = HasSpillRange(r)
            If b = False Then Continue For
            For Each c As Excel.Range In r.Cells
                Dim p = GetSpillParent(c)
                If p Is Nothing Then Continue For
                Dim rx = p.Row - offsetX + 1
                Dim ry = p.Column - offsetY + 1
                If rx >= 1 And rx <= b1.rows And ry >= 1 And ry <= b1.cols Then
                    flag(rx, ry) = 1
                End If
            Next
        Next
        Return True
    End Function
    ''' <summary>
    ''' Row-major search starting at (startX, startY) inclusive; rows after the first restart at
    ''' column 1. On a 3x3 grid, starting at (2,3) checks (2,3), then (3,1), (3,2) and (3,3). Any
    ''' indexing error is swallowed and gives False.
    ''' </summary>
    Private Shared Function GetNextFlag(flag(,) As Integer, ByVal startX As Integer, ByVal startY As Integer, ByRef pt As POINTAPI) As Boolean
        If startX < 1 Then startX = 1
        If startY < 1 Then startY = 1
        Try
            For i = startX To UBound(flag, 1)
                If i > startX Then startY = 1
                For k = startY To UBound(flag, 2)
                    If flag(i, k) = 1 Then
                        pt.x = i
                        pt.y = k
                        Return True
                    End If
                Next
            Next
        Catch ex As Exception
        End Try
        Return False
    End Function
    ''' <summary>
    ''' 单元格是否溢出
    ''' </summary>
    ''' <param name="r"></param>
    ''' <returns></returns>
    Public Shared Function CellIsSpill(r As Excel.Range) As Boolean
        Dim ret As Boolean = False
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If GLB.isWPS And GLB.ExcelVersion < 12 Then Return False
        Try
            ' The late-bound result is converted to Boolean. A value that cannot convert throws
            ' into the Catch and gives False.
            ret = CObj(r).HasSpill
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function
    ''' <summary>
    ''' 分离溢出
    ''' 返回溢出区域
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <returns></returns>
    Public Shared Function SplitSpillRange(tar As Excel.Range) As Excel.Range
        ' Any failing statement is skipped and execution continues, so a failed assignment leaves
        ' its target unchanged.
        On Error Resume Next
        If tar Is Nothing Then Return Nothing
        If tar.CountLarge = 1 Then
            If CellIsSpill(tar) Then
                Return tar
            Else
                Return Nothing
            End If
        End If
        ' For a multi-cell range that is not wholly spill, the non-spill part is computed and
        ' inverted within tar. The pieces are unioned, giving tar minus its non-spill cells, or
        ' Nothing if nothing remains.
        If HasSpillRange(tar) Then
            If CellIsSpill(tar) Then
                Return tar
            Else
                Dim tst = SplitNoSpillRange(tar)
                Dim inv = RangeMergeHelper.InverseRange(tar, tst)
                tst = Nothing
                If inv.Count > 0 Then
                    For Each a In inv
                        If tst Is Nothing Then
                            tst = a
                        Else
                            tst = GLB.xlApp.Union(tst, a)
                        End If
                    Next
                End If
                Return tst
            End If
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' 分离非溢出
    ''' </summary>
    ''' <param name="tar"></param>
    ''' <returns></returns>
    Public Shared Function SplitNoSpillRange(tar As Excel.Range) As Excel.Range
        ' SpecialCells raises an error when no cell matches. Under Resume Next that leaves the
        ' variable Nothing, which the Nothing checks below depend on.
        On Error Resume Next
        If tar Is Nothing Then Return Nothing
        If tar.CountLarge = 1 Then
            If CellIsSpill(tar) Then
                Return Nothing
            Else
                Return tar
            End If
        End If
        If HasSpillRange(tar) Then
            If CellIsSpill(tar) Then
                Return Nothing
            Else
                ' If tar has no formula cells, the whole of tar is returned.
                Dim blankRange = tar.SpecialCells(Excel.XlCellType.xlCellTypeFormulas)
                If blankRange Is Nothing Then
                    Return tar
                Else
                    ' Constants and blanks together form the starting non-spill set.
                    Dim newbr = tar.SpecialCells(Excel.XlCellType.xlCellTypeConstants)
                    Dim tmp As Excel.Range = newbr
                    Dim newf = tar.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)
                    If newf IsNot Nothing Then
                        If tmp Is Nothing Then
                            tmp = newf
                        Else
                            tmp = GLB.xlApp.Union(tmp, newf)
                        End If
                    End If
                    ' On WPS each formula cell in the selection is handled one by one. A cell
                    ' whose read text is non-empty is added itself; an empty one is replaced by
                    ' its spill parent, added once per address tracked in header.
                    If GLB.isWPS Then
                        Dim header As New List(Of String)
                        Dim ma As New MultiAreaDatar
                        ma.Read(blankRange, True)
                        For i = 1 To ma.rows
                            For k = 1 To ma.cols
                                If ma.IsInSelection(i, k) = False Then Continue For
                                If String.IsNullOrEmpty(ma.rectData(i, k)) = False Then
                                    If tmp Is Nothing Then
                                        tmp = ma.rectRange(i, k)
                                    Else
                                        tmp = GLB.xlApp.Union(tmp, ma.rectRange(i, k))
                                    End If
                                Else
                                    Dim a As Excel.Range = ma.rectRange(i, k).SpillParent
                                    Dim addr = a.Address()
                                    If header.Contains(addr) = False Then
                                        header.Add(addr)
                                        tmp = If(tmp Is Nothing, a, GLB.xlApp.Union(tmp, a))
                                    End If
                                End If
                            Next
                        Next
                    Else
                        ' On other hosts every formula cell is added as a whole.
                        If blankRange IsNot Nothing Then
                            If tmp Is Nothing Then
                                tmp = blankRange
                            Else
                                tmp = GLB.xlApp.Union(tmp, blankRange)
                            End If
                        End If
                    End If
                    Return tmp
                End If
            End If
        Else
            Return tar
        End If
    End Function
End Class
