Imports VelnoMex.Utils
Namespace Matrix

    ''' <summary>
    ''' An inclusive block of grid cells with 1-based coordinates. A single cell has top = bottom
    ''' and left = right, so Len, Height and Size count both edges.
    ''' </summary>
    Public Class MRect
        Public top As Integer = 0
        Public left As Integer = 0
        Public bottom As Integer = 0
        Public right As Integer = 0

        Public Sub New()

        End Sub
        Public Sub New(ByVal r As MRect)
            top = r.top
            left = r.left
            bottom = r.bottom
            right = r.right
        End Sub
        Public Sub Init(ByVal _top As Integer, ByVal _left As Integer, ByVal _bottom As Integer, ByVal _right As Integer)
            top = _top
            left = _left
            bottom = _bottom
            right = _right
        End Sub
        ''' <summary>
        ''' Makes a one-cell rectangle at (_top, _left).
        ''' </summary>
        Public Sub Init(ByVal _top As Integer, ByVal _left As Integer)
            top = _top : bottom = _top
            left = _left : right = _left
        End Sub
        Public Sub Init(ByVal r As MRect)
            top = r.top
            left = r.left
            bottom = r.bottom
            right = r.right
        End Sub
        Public Function Len() As Integer
            Return right - left + 1
        End Function
        Public Function Height() As Integer
            Return bottom - top + 1
        End Function
        ''' <summary>
        ''' Counts the cells in the rectangle. For example, top 2, bottom 3, left 1 and right 4 give
        ''' 2 * 4 = 8.
        ''' </summary>
        Public Function Size() As Integer
            Return (bottom - top + 1) * (right - left + 1)
        End Function
    End Class

    ''' <summary>
    ''' Covers every cell equal to a search value with non-overlapping rectangles. It does this
    ''' greedily: it takes the earliest uncovered cell in row-major order, grows it in three ways
    ''' and keeps the largest result.
    ''' </summary>
    Public Class Block
        Private rows As Integer = 0
        Private cols As Integer = 0
        Private data(,) As Integer
        Private findValue As Integer = 0
        Private Const UNUSED As Integer = 0
        Private Const USED As Integer = 1
        ''' <summary>
        ''' For each cell, holds USED if the cell does not match findValue or is already covered by
        ''' a rectangle, and UNUSED otherwise.
        ''' </summary>
        Private fs(,) As Integer
        ''' <summary>
        ''' The number of matching cells not yet covered. Search keeps looping until it reaches
        ''' zero.
        ''' </summary>
        Private validCount As Integer = 0

        ''' <summary>
        ''' Reads the bounds with UBound, so indexes start at 1; row 0 and column 0 are allocated
        ''' but never visited. The count starts at rows*cols and drops once for each cell that does
        ''' not match. For example, a 3x3 grid with 2 non-matching cells starts at 7.
        ''' </summary>
        Private Sub Init(ByVal _data(,) As Integer, ByVal _findValue As Integer)
            findValue = _findValue
            rows = UBound(_data, 1)
            cols = UBound(_data, 2)
            ReDim data(rows, cols)
            validCount = rows * cols
            ReDim fs(rows, cols)
            For i As Integer = 1 To rows
                For j As Integer = 1 To cols
                    data(i, j) = _data(i, j)
                    fs(i, j) = UNUSED
                    If data(i, j) = findValue Then

                    Else
                        fs(i, j) = USED
                        validCount -= 1
                    End If
                Next
            Next
        End Sub
        ''' <summary>
        ''' Each pass starts its scan at the top-left of the previous rectangle, not at (1,1). Every
        ''' cell before that point in row-major order is already covered, because GetFirstPoint
        ''' returned the earliest uncovered cell.
        ''' </summary>
        Public Function Search(ByVal _data(,) As Integer, ByVal _findValue As Integer) As List(Of MRect)
            Init(_data, _findValue)
            Dim r As List(Of MRect) = New List(Of MRect)
            Dim i As Integer = 1
            Dim j As Integer = 1
            While validCount > 0
                Dim p As MRect = GetFirstPoint(i, j)
                ' If both the right and lower neighbours are used or off the grid, the cell can't
                ' grow. It is taken as a 1x1 rectangle without running the three searches.
                If Not CanPointExpandToRect(p.top, p.left) Then
                    SetUsed(p)
                    validCount -= p.Size
                    r.Add(p)
                    i = p.top
                    j = p.left
                    Continue While
                End If
                Dim r1 As MRect = Search_ToRight_ToBottom(p)
                Dim r2 As MRect = Search_ToBottom_ToRight(p)
                Dim r3 As MRect = Search_ToRightAndBottom(p)
                ' The comparisons are strict, so ties go to r1 and then r2. For example, take rows
                ' "1 1 0" and "1 1 1" with findValue 1. All three searches give a 2x2 block from
                ' (1,1), so r1 is kept and (2,3) becomes the next pass.
                Dim p2 As MRect = New MRect(r1)
                If r2.Size > p2.Size Then p2.Init(r2)
                If r3.Size > p2.Size Then p2.Init(r3)
                SetUsed(p2)
                validCount -= p2.Size
                r.Add(p2)
                i = p2.top
                j = p2.left
            End While
            Return r
        End Function

        ''' <summary>
        ''' Marks every cell of r as covered, so later growth steps and scans skip it.
        ''' </summary>
        Private Sub SetUsed(ByRef r As MRect)
            For i As Integer = r.top To r.bottom
                For j As Integer = r.left To r.right
                    fs(i, j) = USED
                Next
            Next
        End Sub
        ''' <summary>
        ''' Grows r by one column, in place, only if that column is inside the grid and is uncovered
        ''' across all of r's rows. Returns False without changing r otherwise.
        ''' </summary>
        Private Function ToRightUnit(ByRef r As MRect) As Boolean
            If r.right >= cols Then Return False
            Dim t As Integer = r.top
            Dim b As Integer = r.bottom
            Dim c As Integer = r.right + 1
            Dim IsUsed As Boolean = False
            For i As Integer = t To b
                If fs(i, c) = USED Then
                    IsUsed = True
                    Exit For
                End If
            Next
            If IsUsed Then Return False
            r.right += 1
            Return True
        End Function
        ''' <summary>
        ''' Grows r by one row, in place, only if that row is inside the grid and is uncovered
        ''' across all of r's columns.
        ''' </summary>
        Private Function ToBottomUnit(ByRef r As MRect) As Boolean
            If r.bottom >= rows Then Return False
            Dim l As Integer = r.left
            Dim r1 As Integer = r.right
            Dim c As Integer = r.bottom + 1
            Dim IsUsed As Boolean = False
            For i As Integer = l To r1
                If fs(c, i) = USED Then
                    IsUsed = True
                    Exit For
                End If
            Next
            If IsUsed Then Return False
            r.bottom += 1
            Return True
        End Function
        ''' <summary>
        ''' Works on a copy, so p is not changed. It extends right as far as possible, then down as
        ''' far as that full width allows.
        ''' </summary>
        Private Function Search_ToRight_ToBottom(ByVal r As MRect)
            Dim r2 As MRect = New MRect(r)
            Dim r1Right As Boolean = ToRightUnit(r2)
            While r1Right
                r1Right = ToRightUnit(r2)
            End While
            Dim r1Bottom As Boolean = ToBottomUnit(r2)
            While r1Bottom
                r1Bottom = ToBottomUnit(r2)
            End While
            Return r2
        End Function
        ''' <summary>
        ''' Extends down as far as possible first, then right as far as that full height allows.
        ''' </summary>
        Private Function Search_ToBottom_ToRight(ByVal r As MRect)
            Dim r2 As MRect = New MRect(r)
            Dim r1Bottom As Boolean = ToBottomUnit(r2)
            While r1Bottom
                r1Bottom = ToBottomUnit(r2)
            End While
            Dim r1Right As Boolean = ToRightUnit(r2)
            While r1Right
                r1Right = ToRightUnit(r2)
            End While
            Return r2
        End Function
        ''' <summary>
        ''' Adds one column and one row per pass, falling back to the other direction when one is
        ''' blocked. It stops only when neither direction can grow, which gives a squarer shape than
        ''' the two searches above.
        ''' </summary>
        Private Function Search_ToRightAndBottom(ByVal r As MRect)
            Dim r2 As MRect = New MRect(r)
            Do While True
                Dim r1 As Boolean = ToRightUnit(r2)
                If Not r1 Then
                    If Not ToBottomUnit(r2) Then Exit Do
                End If
                Dim r3 As Boolean = ToBottomUnit(r2)
                If Not r3 Then
                    If Not ToRightUnit(r2) Then Exit Do
                End If
            Loop
            Return r2
        End Function

        ''' <summary>
        ''' Scans in row-major order. minCol applies only to minRow, and later rows start at column
        ''' 1. If no cell is uncovered, it returns an all-zero MRect; Search calls it only while
        ''' validCount &gt; 0.
        ''' </summary>
        Public Function GetFirstPoint(ByVal minRow As Integer, ByVal minCol As Integer) As MRect
            Dim r As MRect = New MRect
            If minRow < 1 Then minRow = 1
            If minCol < 1 Then minCol = 1
            For i As Integer = minRow To rows
                If i > minRow Then minCol = 1
                For j As Integer = minCol To cols
                    If fs(i, j) = UNUSED Then
                        r.Init(i, j)
                        Return r
                    End If
                Next
            Next
            Return r
        End Function
        ''' <summary>
        ''' Returns True when the right or lower neighbour is inside the grid and uncovered. The
        ''' bottom-right corner always gives False.
        ''' </summary>
        Private Function CanPointExpandToRect(ByVal i As Integer, ByVal j As Integer) As Boolean
            If i = rows And j = cols Then Return False
            If i < rows Then
                If j < cols Then
                    If fs(i + 1, j) = USED And fs(i, j + 1) = USED Then
                        Return False
                    End If
                Else
                    If fs(i + 1, j) = USED Then
                        Return False
                    End If
                End If
            Else
                If j < cols Then
                    If fs(i, j + 1) = USED Then
                        Return False
                    End If
                Else
                    Return False
                End If
            End If
            Return True
        End Function

    End Class

End Namespace
