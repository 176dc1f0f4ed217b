' Classifies and splits Excel ranges by spill state, reading several range properties by name
' through late-bound CallByName. Most methods first check GLB: outside WPS they give up below
' ExcelVersion 16, and inside WPS below 12. The single-cell queries (the property checks,
' GetSpillParent, GetFullSpillRange) feed the grid-based methods. GetSpillRangeIterator builds a
' 1/0 flag grid over a rectangle, FindSpillRange walks that grid, and GetAllSpillRanges collects
' each distinct full range while clearing the flags it covers. Extract/Exclude, the two split
' methods and HasPartSpillFormula combine these results with the RangeMergeHelper and RangeHelper
' utilities.
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex.Utils
Public Class SpillHelper
    ''' <summary>
    ''' Determine if the current object is an object containing a overflow
    ''' </summary>
    Public Shared Function IsAllSpill(ByVal rng As Excel.Range) As Boolean
        ' This version gate is repeated throughout: outside WPS, ExcelVersion below 16 returns
        ' early, and in WPS, below 12 does. And does not short-circuit, so both operands are
        ' evaluated.
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return False

        Dim vRes As Boolean = False
        Try
            ' The property is read by name. Only a Boolean result is used, so a non-Boolean value
            ' or an exception from the late-bound call gives False.
            Dim o As Object = CallByName(rng, "UNREADABLE_6492", CallType.Get)
            If TypeOf o Is Boolean Then
                vRes = CBool(o)
            Else
                vRes = False
            End If
        Catch ex As Exception
            vRes = False
        End Try

        Return vRes
    End Function
    ''' <summary>
    ''' Determine if the current object is an object containing a overflow
    ''' </summary>
    Public Shared Function HasSpillRange(ByVal rng As Excel.Range) As Boolean
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return False

        If rng Is Nothing Then Return False

        Dim vRes As Boolean = False
        Try
            Dim o As Object = CallByName(rng, "UNREADABLE_6492", CallType.Get)
            If TypeOf o Is Boolean Then
                vRes = CBool(o)
            Else
                ' Unlike IsAllSpill, a non-Boolean result counts as True here. Only a Boolean
                ' False or an exception gives False.
                vRes = True
            End If
        Catch ex As Exception
            vRes = False
        End Try

        Return vRes
    End Function

    ''' <summary>
    ''' Get the cell that holds the bounded formula corresponding to the bounded range
    ''' </summary>
    Public Shared Function GetSpillParent(ByVal oneCell As Excel.Range) As Excel.Range
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return Nothing

        If oneCell Is Nothing Then Return Nothing

        ' For multi-cell input, only the top-left cell is examined.
        If oneCell.CountLarge > 1 Then oneCell = oneCell.Cells(1, 1)
        Dim vIsSpillParent As Boolean = False
        Dim vTmp As Object
        ' These reads are not inside a Try, so an exception from the late-bound call reaches the
        ' caller.
        vTmp = CallByName(oneCell, "UNREADABLE_6492", CallType.Get)
        If TypeOf (vTmp) Is Boolean Then
            If CBool(vTmp) = True Then
                vIsSpillParent = True
            End If
        End If
        If vIsSpillParent = True Then
            ' The second named property is read only when the first returned Boolean True;
            ' otherwise the result is Nothing.
            Return CallByName(oneCell, "UNREADABLE_6512", CallType.Get)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Determine if it is a whole scoop, if so, return the complete overflow range
    ''' </summary>
    Public Shared Function GetFullSpillRange(ByVal oneCell As Excel.Range) As Excel.Range
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return Nothing

        If oneCell Is Nothing Then Return Nothing
        If oneCell.CountLarge > 1 Then oneCell = oneCell.Cells(1, 1)
        ' Resolves through GetSpillParent first, then reads a third named property on that parent
        ' cell. A Nothing parent gives Nothing.
        Dim vParent As Excel.Range = GetSpillParent(oneCell)
        If Not (vParent Is Nothing) Then
            Return CallByName(vParent, "UNREADABLE_6538", CallType.Get)
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Gets the part of a scoop
    ''' </summary>
    Public Shared Function ExtractSpillRange(ByVal rng As Excel.Range) As Excel.Range

        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return Nothing

        If rng Is Nothing Then Return Nothing
        ' The flag grid is built over the enclosing rectangle from GetAroundRectRange. The result
        ' is narrowed back to rng's own cells at the end.
        Dim vRectRng As Excel.Range = RangeMergeHelper.GetAroundRectRange(rng)

        Dim vHasSpelled As Boolean = HasSpillRange(vRectRng)

        If Not vHasSpelled Then Return Nothing

        Dim vIter(1, 1) As Integer
        Dim vFlagRange As Excel.Range = Nothing
        ' vFlagRange and vIter are filled through ByRef; the Boolean return is not used here.
        GetSpillRangeIterator(vRectRng, vFlagRange, vIter)
        ' Flag 1 is passed here, and passing 0 instead is the only difference in
        ' ExcludeSpillRange.
        Dim vSpillRanges As List(Of Excel.Range) =
                RangeMergeHelper.ExtractFlagRange(vFlagRange, vIter, 1)

        If vSpillRanges.Count <= 0 Then Return Nothing

        Dim vRanges As New List(Of Excel.Range)
        ' For Each over a Range yields its cells, so each cell of rng becomes one list entry for
        ' the intersection.
        For Each r As Excel.Range In rng
            vRanges.Add(r)
        Next

        ' Joins the flagged pieces with rng's cells through IntersectGroupRange in Union style. An
        ' empty flag list has already returned Nothing.
        Return RangeMergeHelper.IntersectGroupRange(vSpillRanges, vRanges, MergeRangeStyle.Union)

    End Function

    ''' <summary>
    ''' The inverse of ExtractSpillRange, which retrieves a cell other than the overflow range.
    ''' </summary>
    Public Shared Function ExcludeSpillRange(ByVal rng As Excel.Range) As Excel.Range

        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return Nothing
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return Nothing

        If rng Is Nothing Then Return Nothing
        Dim vRectRng As Excel.Range = RangeMergeHelper.GetAroundRectRange(rng)

        Dim vHasSpelled As Boolean = HasSpillRange(vRectRng)

        If Not vHasSpelled Then Return Nothing

        Dim vIter(1, 1) As Integer
        Dim vFlagRange As Excel.Range = Nothing
        GetSpillRangeIterator(vRectRng, vFlagRange, vIter)
        Dim vSpillRanges As List(Of Excel.Range) =
                RangeMergeHelper.ExtractFlagRange(vFlagRange, vIter, 0)

        If vSpillRanges.Count <= 0 Then Return Nothing

        Dim vRanges As New List(Of Excel.Range)
        For Each r As Excel.Range In rng
            vRanges.Add(r)
        Next

        Return RangeMergeHelper.IntersectGroupRange(vSpillRanges, vRanges, MergeRangeStyle.Union)

    End Function

    ''' <summary>
    ''' Iterate through all the funneling ranges contained within the target range
    ''' </summary>
    Public Shared Function ExtractFullSpillRanges(ByVal rng As Excel.Range) As List(Of Excel.Range)

        ' Results are keyed by Address, so a range reached from two areas appears only once.
        Dim vTmpRngs As New Dictionary(Of String, Excel.Range)
        For Each area As Excel.Range In rng.Areas
            Dim vRngs As List(Of Excel.Range) = GetAllSpillRanges(area)
            For Each tj As Excel.Range In vRngs
                If Not (vTmpRngs.ContainsKey(tj.Address)) Then
                    vTmpRngs.Add(tj.Address, tj)
                End If
            Next
        Next
        Dim vRes As List(Of Excel.Range) = vTmpRngs.Values.ToList

        Return vRes
    End Function

    ''' <summary>
    ''' Gets the coverage area of all overflow in the selection
    ''' </summary>
    Private Shared Function GetAllSpillRanges(ByVal c As Excel.Range) As List(Of Excel.Range)
        Dim vRes As New List(Of Excel.Range)

        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return vRes
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return vRes

        If c Is Nothing Then Return vRes

        ' Only the first area is scanned; both callers pass one area at a time.
        If (c.Areas.Count > 1) Then
            c = c.Areas(1)
        End If

        Dim vHasSpilled As Boolean = HasSpillRange(c)

        If Not vHasSpilled Then Return vRes

        Dim vIter(1, 1) As Integer
        Dim vFlagRange As Excel.Range = Nothing
        GetSpillRangeIterator(c, vFlagRange, vIter)

        Dim vRngDict As New Dictionary(Of String, Excel.Range)
        Dim vPoint As New POINTAPI
        Dim vSX As Integer = 1 : Dim vSY As Integer = 1
        ' vtX and vtY are the sheet row and column of the grid's top-left cell. vX and vY are the
        ' grid extents, used to bounds-check the clearing loop.
        Dim vtX As Integer = vFlagRange.Row : Dim vtY As Integer = vFlagRange.Column
        Dim vX As Integer = vFlagRange.Rows.Count
        Dim vY As Integer = vFlagRange.Columns.Count

        ' Each search restarts at the last hit, inclusive, so a hit must be cleared or it is found
        ' again. Every pass either clears the found flag or records a new Address, which bounds
        ' the loop.
        Do While FindSpillRange(vIter, vSX, vSY, vPoint)
            vSX = vPoint.x : vSY = vPoint.y

            ' Range indexing is relative to vFlagRange, so grid index (x, y) is the cell at that
            ' offset from its top-left.
            Dim cell As Excel.Range = vFlagRange(vPoint.x, vPoint.y)

            Dim r As Excel.Range = GetFullSpillRange(cell)
            If r Is Nothing Then
                ' This cell has no full range, so its flag is cleared and the scan can move on.
                vIter(vPoint.x, vPoint.y) = 0
                Continue Do
            End If

            If (Not vRngDict.ContainsKey(r.Address)) Then
                vRngDict.Add(r.Address, r)

                ' These offsets map sheet coordinates back to 1-based grid indexes. For example, a
                ' grid top-left at row 10, column 2 and a 2x2 r at row 12, column 3 give vNewSx 2
                ' and vNewSy 1, which clears grid cells (3,2), (3,3), (4,2) and (4,3).
                Dim vNewSx As Integer = r.Row - vtX
                Dim vNewSy As Integer = r.Column - vtY

                Dim vE As Integer = r.Rows.Count

                For vI As Integer = 1 To vE
                    For vJ As Integer = 1 To r.Columns.Count
                        Dim tSx As Integer = vNewSx + vI 'Top coordinates
                        Dim tSy As Integer = vNewSy + vJ 'Left corner coordinates
                        ' Cells of r outside the grid are skipped rather than indexed.
                        If (tSx >= 1 And tSx <= vX And tSy >= 1 And tSy <= vY) Then
                            vIter(tSx, tSy) = 0
                        End If
                    Next
                Next

            Else
                ' The range is already recorded, so only the found flag is cleared.
                vIter(vPoint.x, vPoint.y) = 0
            End If
        Loop

        vRes = vRngDict.Values.ToList
        Return vRes
    End Function

    ''' <summary>
    ''' Determine if this range has a formula, but also contains a section of the formula that does not fill the frame.
    ''' </summary>
    Public Shared Function HasPartSpillFormula(ByVal rng As Excel.Range) As Boolean
        ' CommHelper.PR runs at entry and again before the final False. The early returns and the
        ' True return skip the second call.
        CommHelper.PR("UNREADABLE_6572")
        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return False

        If rng Is Nothing Then Return False

        For Each tmpRng As Excel.Range In rng.Areas
            Dim vRngs As List(Of Excel.Range) = GetAllSpillRanges(tmpRng)
            For Each tj As Excel.Range In vRngs
                ' Returns True as soon as any full range found in an area is not contained in that
                ' area according to IsContainRange.
                If (Not RangeHelper.IsContainRange(tmpRng, tj)) Then
                    Return True
                End If
            Next
        Next


        CommHelper.PR("UNREADABLE_6626")
        Return False
    End Function

    ''' <summary>
    ''' Two judgments of the array need to be made here
    ''' </summary>
    Private Shared Function GetSpillRangeIterator(ByVal c As Excel.Range,
            ByRef d As Excel.Range, ByRef e(,) As Integer) As Boolean
        ' Returns False without touching d or e when c is Nothing or when the two reads differ in
        ' size.
        If c Is Nothing Then Return False

        ' c is read twice with MultiAreaDatar, differing only in the second Read argument. The two
        ' rectData grids are compared cell by cell below.
        Dim vDataFormula As New MultiAreaDatar
        vDataFormula.Read(c, False, False)
        Dim vDataValue As New MultiAreaDatar
        vDataValue.Read(c, True, False)
        If Not (vDataFormula.rows = vDataValue.rows And vDataFormula.cols = vDataValue.cols) Then Return False

        d = vDataFormula.rectRange
        ' ReDim gives bounds 0..rows and 0..cols. Index 0 is never flagged, and FindSpillRange
        ' starts at 1.
        ReDim e(vDataFormula.rows, vDataFormula.cols)

        Dim vX As Integer = vDataFormula.rows
        ' Zeroes the grid. Column 0 is skipped, but it already holds the default 0 after ReDim.
        For vI As Integer = 0 To vX
            Dim vY As Integer = vDataFormula.cols
            For vJ As Integer = 1 To vY
                e(vI, vJ) = 0
            Next
        Next

        Dim vXX As Integer = vDataFormula.rows
        For vI As Integer = 1 To vXX
            Dim vYY As Integer = vDataFormula.cols
            For vJ As Integer = 1 To vYY
                Dim o1 As Object = vDataFormula.rectData(vI, vJ)
                Dim o2 As Object = vDataValue.rectData(vI, vJ)
                ' A cell is flagged 1 when the first read has an entry and the second read has
                ' Nothing or an empty string.
                If Not (o1 Is Nothing) Then
                    If (o2 Is Nothing) OrElse (String.IsNullOrEmpty(CStr(o2))) Then
                        e(vI, vJ) = 1
                    End If
                End If
            Next
        Next

        ' Parent positions are measured from c's own top-left. For example, with c at row 5,
        ' column 3, a parent at row 7, column 4 lands at e(3, 2).
        Dim vSX As Integer = c.Row
        Dim vSy As Integer = c.Column

        ' Formula cells are split out of c. For each piece that passes HasSpillRange, every cell's
        ' parent is flagged, so parent positions are marked even where the two reads did not flag
        ' them.
        Dim tmpSpills As List(Of Excel.Range) = RangeSplitHelper.SplitAndExtract(c, False, CellType.Formula)
        For Each r As Excel.Range In tmpSpills
            If Not HasSpillRange(r) Then
            Else
                For Each iCell As Excel.Range In r.Cells
                    Dim vParent As Excel.Range = GetSpillParent(iCell)
                    If (Not vParent Is Nothing) Then
                        Dim sx As Integer = vParent.Row - vSX + 1
                        Dim sY As Integer = vParent.Column - vSy + 1

                        ' Parents outside the grid are ignored.
                        If (sx >= 1 And sx <= vDataFormula.rows And
                            sY >= 1 And sY <= vDataFormula.cols) Then
                            e(sx, sY) = 1
                        End If
                    End If
                Next
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Finds the next element of a two-dimensional array equal to 1, starting from the given position
    ''' </summary>
    Private Shared Function FindSpillRange(ByVal c(,) As Integer, ByVal d As Integer, ByVal e As Integer,
                                    ByRef i As POINTAPI) As Boolean
        ' Start indexes are clamped to 1, which skips the unused row and column 0.
        If d < 1 Then d = 1
        If e < 1 Then e = 1

        Try
            For vI As Integer = d To UBound(c, 1)
                ' The scan is row-major: only the starting row begins at column e, and later rows
                ' begin at column 1. From (2,3), a 1 at (2,5) is found before one at (3,1), and a
                ' 1 at (2,2) is not reached.
                If (vI > d) Then e = 1

                For vJ As Integer = e To UBound(c, 2)
                    If c(vI, vJ) = 1 Then
                        i.x = vI : i.y = vJ
                        Return True
                    End If
                Next
            Next

        Catch ex As Exception

        End Try
        ' When no 1 remains, or when any exception occurs during the scan, the result is False and
        ' i is left unchanged.
        Return False
    End Function

    ''' <summary>
    ''' Determine whether it is a funnel cell
    ''' </summary>
    Public Shared Function CellIsSpill(ByVal r As Excel.Range) As Boolean
        Dim vRes As Boolean = False

        If Not GLB.isWPS And GLB.ExcelVersion < 16 Then Return False
        If CBool(GLB.isWPS) And GLB.ExcelVersion < 12 Then Return False

        Try
            ' The value is converted with CBool rather than type-checked, so a non-Boolean that
            ' converts is accepted. A failed conversion or a failed call gives False through the
            ' Catch.
            vRes = CBool(CallByName(r, "UNREADABLE_6492", CallType.Get))
        Catch ex As Exception
            vRes = False
        End Try

        Return vRes
    End Function

    ''' <summary>
    ''' Not only splitting the funneling cells, but also including the funneling parent
    ''' </summary>
    Public Shared Function SplitSpillRange(ByVal tar As Excel.Range) As Excel.Range
        ' Under On Error Resume Next, a failing statement is skipped and execution continues, so a
        ' failed call leaves its target variable unassigned.
        On Error Resume Next
        If (tar Is Nothing) Then Return Nothing

        ' A single cell is returned only when CellIsSpill reports it. A multi-cell range without
        ' HasSpillRange gives Nothing.
        If tar.CountLarge = 1 Then
            If (CellIsSpill(tar)) Then
                Return tar
            Else
                Return Nothing
            End If
        Else
            If HasSpillRange(tar) Then
                If (CellIsSpill(tar)) Then
                    Return tar
                Else
                    ' Otherwise the result is the part of tar that SplitNoSpillRange does not
                    ' return, unioned into one range. An empty inverse gives Nothing.
                    Dim vRes As Excel.Range = SplitNoSpillRange(tar)
                    Dim vInverse As List(Of Excel.Range) =
                        RangeMergeHelper.InverseRange(tar, vRes)
                    vRes = Nothing
                    If vInverse.Count > 0 Then
                        For Each t As Excel.Range In vInverse
                            vRes = If(vRes Is Nothing, t, GLB.xlApp.Union(vRes, t))
                        Next
                    End If
                    Return vRes
                End If
            Else
                Return Nothing
            End If
        End If
    End Function
    ''' <summary>
    ''' Splitting a Non-Overflow cell only requires a reverse split to cancel out the size of the Overflow range, and will span only when no Overflow exists
    ''' </summary>
    Public Shared Function SplitNoSpillRange(ByVal tar As Excel.Range) As Excel.Range
        ' Mirrors SplitSpillRange for the single-cell and whole-range cases with the opposite
        ' answers. It returns tar when HasSpillRange is False.
        On Error Resume Next
        If (tar Is Nothing) Then Return Nothing

        If tar.CountLarge = 1 Then
            If (CellIsSpill(tar)) Then
                Return Nothing
            Else
                Return tar
            End If
        Else
            If HasSpillRange(tar) Then
                If (CellIsSpill(tar)) Then
                    Return Nothing
                Else
                    ' SpecialCells raises an error when no cell matches. Under On Error Resume
                    ' Next the assignment is then skipped and the variable stays Nothing, which
                    ' this check and the later ones rely on.
                    Dim vSrange As Excel.Range = tar.SpecialCells(Excel.XlCellType.xlCellTypeFormulas)
                    If (vSrange Is Nothing) Then
                        Return tar
                    End If

                    ' The result starts from tar's constants plus its blanks. Formula cells are
                    ' then added according to the host.
                    Dim vParentCells As Excel.Range = tar.SpecialCells(Excel.XlCellType.xlCellTypeConstants)
                    Dim vRes As Excel.Range = vParentCells
                    Dim vConstInSpillRng As Excel.Range = tar.SpecialCells(Excel.XlCellType.xlCellTypeBlanks)
                    If (Not vConstInSpillRng Is Nothing) Then
                        If (vRes Is Nothing) Then
                            vRes = vConstInSpillRng
                        Else
                            vRes = GLB.xlApp.Union(vRes, vConstInSpillRng)
                        End If
                    End If
                    'Only after Wps will be filled with all reference values into the corresponding cells !!!! Very important
                    If GLB.isWPS Then
                        Dim vAddr As List(Of String) = New List(Of String)

                        ' In WPS, each formula cell is visited through MultiAreaDatar. A non-empty
                        ' entry adds the cell itself. An empty entry adds the range from the
                        ' second named property, read without the Boolean check that
                        ' GetSpillParent uses.
                        Dim helper As New MultiAreaDatar
                        helper.Read(vSrange, True, False)
                        For vI As Integer = 1 To helper.rows
                            For vJ As Integer = 1 To helper.cols
                                ' Grid positions outside the selected areas are skipped.
                                If Not helper.IsInSelection(vI, vJ) Then
                                    Continue For
                                Else
                                    If Not (String.IsNullOrEmpty(CStr(helper.rectData(vI, vJ)))) Then
                                        vRes = If(vRes Is Nothing, helper.rectRange(vI, vJ),
                                       GLB.xlApp.Union(vRes, helper.rectRange(vI, vJ)))
                                    Else
                                        Dim vPar As Excel.Range = CallByName(helper.rectRange(vI, vJ), "UNREADABLE_6512", CallType.Get)

                                        Dim vAddress As String = vPar.Address

                                        ' vAddr keeps a range that several cells share from being
                                        ' unioned more than once.
                                        If Not vAddr.Contains(vAddress) Then
                                            vAddr.Add(vAddress)

                                            vRes = If(vRes Is Nothing, vPar,
                                GLB.xlApp.Union(vRes, vPar))
                                        End If
                                    End If
                                End If
                            Next
                        Next
                    Else
                        ' Outside WPS, all formula cells are added in one union.
                        If Not (vSrange Is Nothing) Then
                            vRes = If(vRes Is Nothing, vSrange, GLB.xlApp.Union(vRes, vSrange))
                        End If
                    End If

                    Return vRes
                End If
            Else
                Return tar
            End If
        End If
    End Function
End Class
End Namespace
