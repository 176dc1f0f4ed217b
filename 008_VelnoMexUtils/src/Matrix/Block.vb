Option Explicit On 
Option Strict On
Imports System
Imports System.Collections.Generic

Namespace VelnoMex.Utils.Matrix
''' <summary>
''' Holds a rectangle of grid cells whose four bounds are all inclusive, so a single cell has top =
''' bottom and left = right.
''' </summary>
Public Class MRect

    Public top As Integer
    Public left As Integer
    Public bottom As Integer
    Public right As Integer

    Public Sub New()
        top = 0
        left = 0
        bottom = 0
        right = 0
    End Sub

    ''' <summary>
    ''' Copies the bounds of r into a new, independent rectangle; Block builds its candidate
    ''' rectangles with this, so growing one candidate does not change the others.
    ''' </summary>
    Public Sub New(ByVal r As MRect)
        top = 0
        left = 0
        bottom = 0
        right = 0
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
    ''' Sets a one-cell rectangle at (_top, _left), which is how GetFirstPoint reports a starting
    ''' cell.
    ''' </summary>
    Public Sub Init(ByVal _top As Integer, ByVal _left As Integer)
        top = _top
        bottom = _top
        left = _left
        right = _left
    End Sub

    Public Sub Init(ByVal r As MRect)
        top = r.top
        left = r.left
        bottom = r.bottom
        right = r.right
    End Sub

    Public Function Len() As Integer
        Len = right - left + 1
    End Function

    Public Function Height() As Integer
        Height = bottom - top + 1
    End Function

    ''' <summary>
    ''' Counts cells using the inclusive bounds, for example top 2, bottom 4, left 3, right 3 gives
    ''' 3 * 1 = 3.
    ''' </summary>
    Public Function Size() As Integer
        Size = (bottom - top + 1) * (right - left + 1)
    End Function
End Class


Public Class Block

    ''' <summary>
    ''' rowN and colN are the upper bounds of the input array, and the grid is read from index 1, so
    ''' row 0 and column 0 are never visited.
    ''' </summary>
    Private rowN As Integer
    Private colN As Integer
    Private indata(,) As Integer
    Private find_v As Integer
    ''' <summary>
    ''' Holds 1 for a cell that either does not equal find_v or is already inside a chosen
    ''' rectangle, and 0 for a cell that is still free.
    ''' </summary>
    Private markData(,) As Integer
    ''' <summary>
    ''' Counts the cells that still have a 0 mark; Search keeps looping until this reaches zero.
    ''' </summary>
    Private freeCount As Integer

    Public Sub New()
        rowN = 0
        colN = 0
        find_v = 0
        freeCount = 0
    End Sub

    Private Sub Init(ByVal _data(,) As Integer, ByVal _find_v As Integer)
        find_v = _find_v
        rowN = UBound(_data, 1)
        colN = UBound(_data, 2)
        ReDim indata(rowN, colN)
        ' Starts from the full cell count and subtracts one for each cell that does not match, so
        ' a 2x2 grid with one such cell leaves 3 free.
        freeCount = rowN * colN
        ReDim markData(rowN, colN)

        Dim r, c As Integer
        For r = 1 To rowN
            For c = 1 To colN
                indata(r, c) = _data(r, c)
                markData(r, c) = 0
                If indata(r, c) = find_v Then
                Else
                    markData(r, c) = 1
                    freeCount -= 1
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' Splits every cell equal to _findValue into rectangles that do not overlap and returns them
    ''' in the order found; if no cell matches, the loop never runs and the list is empty.
    ''' </summary>
    Public Function Search(ByVal _data(,) As Integer, ByVal _findValue As Integer) As List(Of MRect)
        Init(_data, _findValue)

        Search = New List(Of MRect)
        Dim r, c As Integer
        r = 1
        c = 1
        Dim p As MRect

        ' Each pass covers at least one free cell, and growth only adds free cells, so subtracting
        ' Size keeps freeCount exact and the loop ends.
        Do While freeCount > 0
            p = GetFirstPoint(r, c)

            ' If neither the right nor the lower neighbour is free, the cell cannot grow, so it is
            ' taken as a rectangle of size 1.
            If CheckFreeRect(p.top, p.left) = False Then
                FillMark(p)
                freeCount -= p.Size()
                Search.Add(p)
                r = p.top
                c = p.left
            Else
                Dim r1, r2, r3 As MRect
                r1 = CType(GrowLR(p), MRect)
                r2 = CType(GrowTB(p), MRect)
                r3 = CType(GrowTBLR(p), MRect)

                ' Tries three growth orders and keeps the largest result; on a tie the earlier
                ' candidate wins (GrowLR, then GrowTB). For example, a free 3x3 block gives 9
                ' cells from GrowLR.
                Dim rLargest As New MRect(r1)
                If r2.Size() > rLargest.Size() Then
                    rLargest.Init(r2)
                End If

                If r3.Size() > rLargest.Size() Then
                    rLargest.Init(r3)
                End If

                FillMark(rLargest)
                freeCount -= rLargest.Size()
                Search.Add(rLargest)
                ' The next scan resumes at this rectangle's top-left, because every cell before it
                ' in row-major order is already marked.
                r = rLargest.top
                c = rLargest.left
            End If
        Loop
    End Function

    Private Sub FillMark(ByRef r As MRect)
        Dim i, j As Integer
        For i = r.top To r.bottom
            For j = r.left To r.right
                markData(i, j) = 1
            Next
        Next
    End Sub

    ''' <summary>
    ''' Moves the right edge one column only if that column exists and is free on every row the
    ''' rectangle spans; the rectangle is changed in place.
    ''' </summary>
    Private Function GrowR(ByRef r As MRect) As Boolean
        If r.right >= colN Then
            Return False
        End If

        Dim i As Integer
        Dim tc As Integer = r.right + 1
        Dim bTest As Boolean = False
        For i = r.top To r.bottom
            If markData(i, tc) = 1 Then
                bTest = True
                Exit For
            End If
        Next

        If bTest Then
            Return False
        Else
            r.right += 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Moves the bottom edge one row only if that row exists and is free across the rectangle's
    ''' full width.
    ''' </summary>
    Private Function GrowB(ByRef r As MRect) As Boolean
        If r.bottom >= rowN Then
            Return False
        End If

        Dim j As Integer
        Dim tr As Integer = r.bottom + 1
        Dim bTest As Boolean = False
        For j = r.left To r.right
            If markData(tr, j) = 1 Then
                bTest = True
                Exit For
            End If
        Next

        If bTest Then
            Return False
        Else
            r.bottom += 1
            Return True
        End If
    End Function

    ''' <summary>
    ''' Grows right as far as possible and then down, which favours wide rectangles.
    ''' </summary>
    Private Function GrowLR(ByVal r As MRect) As Object
        Dim nr As New MRect(r)
        Dim ret As Boolean = GrowR(nr)
        Do While ret
            ret = GrowR(nr)
        Loop
        ret = GrowB(nr)
        Do While ret
            ret = GrowB(nr)
        Loop
        Return nr
    End Function


    ''' <summary>
    ''' Grows down first and then right, which favours tall rectangles.
    ''' </summary>
    Private Function GrowTB(ByVal r As MRect) As Object
        Dim nr As New MRect(r)
        Dim ret As Boolean = GrowB(nr)
        Do While ret
            ret = GrowB(nr)
        Loop
        ret = GrowR(nr)
        Do While ret
            ret = GrowR(nr)
        Loop
        Return nr
    End Function


    ''' <summary>
    ''' Alternates one step right and one step down so the shape stays close to square; it stops
    ''' only when a right step and a down step both fail in a row.
    ''' </summary>
    Private Function GrowTBLR(ByVal r As MRect) As Object
        Dim nr As New MRect(r)
        Dim r1, r2 As Boolean
        Do While True
            r1 = GrowR(nr)
            If r1 = False Then
                If GrowB(nr) = False Then
                    Exit Do
                End If
            End If
            r2 = GrowB(nr)
            If r2 = False Then
                If GrowR(nr) = False Then
                    Exit Do
                End If
            End If
        Loop
        Return nr
    End Function


    ''' <summary>
    ''' Scans in row-major order from (minRow, minCol), and the column limit applies only to the
    ''' first row. If no cell is free, it returns the all-zero rectangle created on entry.
    ''' </summary>
    Public Function GetFirstPoint(ByVal minRow As Integer, ByVal minCol As Integer) As MRect
        GetFirstPoint = New MRect
        If minRow < 1 Then
            minRow = 1
        End If
        If minCol < 1 Then
            minCol = 1
        End If

        Dim r, c As Integer
        For r = minRow To rowN
            If r > minRow Then
                minCol = 1
            End If
            For c = minCol To colN
                If markData(r, c) = 0 Then
                    GetFirstPoint.Init(r, c)
                    Return GetFirstPoint
                End If
            Next
        Next
    End Function

    ''' <summary>
    ''' Returns False when the cell has no free neighbour to its right or below, including the
    ''' bottom-right corner; only those two neighbours are checked.
    ''' </summary>
    Private Function CheckFreeRect(ByVal r As Integer, ByVal c As Integer) As Boolean
        If r = rowN And c = colN Then
            Return False
        End If

        If r < rowN Then
            If c < colN Then
                If markData(r + 1, c) = 1 And markData(r, c + 1) = 1 Then
                    Return False
                End If
            Else
                If markData(r + 1, c) = 1 Then
                    Return False
                End If
            End If
        Else
            If c < colN Then
                If markData(r, c + 1) = 1 Then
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
