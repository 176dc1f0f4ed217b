' Combines a list of Excel ranges into one Range through Application.Union on the Excel instance
' that owns the first range. Union accepts at most 30 range arguments, so the list is consumed in
' fixed batches. The first range seeds an accumulator, each loop pass folds the next 29 ranges
' into it, and one Select Case arm folds in whatever is left over (0 to 28 ranges). The running
' result is passed back into every later Union call, so each call extends the union built so far.
' The helper keeps no state between calls and reads the list without changing it.
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Partial Public Class RangeMergeHelper
    ''' <summary>
    ''' Returns the union of every range in lstRange, or Nothing when the list is Nothing or empty.
    ''' A one-element list gives back that element itself with no Union call, since Union needs at
    ''' least two arguments. All ranges go to the Application taken from the first range, so they
    ''' must belong to that Excel instance. Excel's Union also raises an error when the ranges lie
    ''' on different worksheets, and that error is not caught here.
    ''' </summary>
    Public Shared Function UnionRange(lstRange As List(Of Excel.Range)) As Excel.Range
        ' A Nothing list yields Nothing rather than an exception, so callers must check the result
        ' before using it.
        If lstRange Is Nothing Then Return Nothing
        ' An empty list also yields Nothing. From here on at least one element exists, so reading
        ' lstRange(0) below cannot go out of range.
        If lstRange.Count <= 0 Then Return Nothing

        Dim range0 As Excel.Range
        range0 = lstRange(0)
        ' The Application is taken from the first range because Union is a member of Application,
        ' not of Range. Every later call goes through this one object.
        Dim app As Excel.Application = range0.Application
        Dim unionRange00 As Excel.Range = Nothing

        ' Counts the ranges after index 0 that do not fill a complete batch of 29, so it is always
        ' 0 to 28 for a non-empty list. For 65 ranges, (65 - 1) Mod 29 = 64 Mod 29 = 6.
        Dim leaveLength As Integer = (lstRange.Count - 1) Mod 29
        ' Counts the complete 29-range batches after index 0. The "/" operator gives a Double, and
        ' Math.Floor truncates it before it is stored as an Integer. Without Floor the conversion
        ' would round to nearest, so 2.7 would become 3 and the loop would read past the end of
        ' the list. For 65 ranges, Floor(64 / 29) = Floor(2.2) = 2.
        Dim multiA As Integer = Math.Floor((lstRange.Count - 1) / 29)
        ' The first range seeds the accumulator. When the list has one element nothing below
        ' changes it, and it is returned as is.
        unionRange00 = lstRange(0)
        ' Pass i covers indices i*29+1 through i*29+29. With fewer than 30 ranges multiA is 0 and
        ' the loop body never runs. For 65 ranges, pass 0 covers indices 1 to 29 and pass 1 covers
        ' 30 to 58.
        For i = 0 To multiA - 1
            ' The accumulator plus 29 new ranges makes 30 arguments, the most Union accepts.
            ' Changing the batch size means updating the 29 in leaveLength, multiA, this call and
            ' every remainder arm together. Each result replaces unionRange00, so the next pass
            ' extends the running union.
            unionRange00 = app.Union(unionRange00, lstRange(i * 29 + 1), lstRange(i * 29 + 2), lstRange(i * 29 + 3), lstRange(i * 29 + 4), lstRange(i * 29 + 5),
               lstRange(i * 29 + 6), lstRange(i * 29 + 7), lstRange(i * 29 + 8), lstRange(i * 29 + 9), lstRange(i * 29 + 10),
               lstRange(i * 29 + 11), lstRange(i * 29 + 12), lstRange(i * 29 + 13), lstRange(i * 29 + 14), lstRange(i * 29 + 15),
               lstRange(i * 29 + 16), lstRange(i * 29 + 17), lstRange(i * 29 + 18), lstRange(i * 29 + 19), lstRange(i * 29 + 20),
               lstRange(i * 29 + 21), lstRange(i * 29 + 22), lstRange(i * 29 + 23), lstRange(i * 29 + 24), lstRange(i * 29 + 25),
               lstRange(i * 29 + 26), lstRange(i * 29 + 27), lstRange(i * 29 + 28), lstRange(i * 29 + 29)
               )
        Next
        ' Skipped when the ranges after index 0 divide exactly into batches, as with 30 or 59
        ' ranges. It is also skipped for a single range, where leaveLength is 0.
        If leaveLength > 0 Then
            ' Each arm passes exactly leaveLength ranges. They start at multiA*29+1, the first
            ' index the loop did not reach, and end at the last element, index Count - 1. Union
            ' takes separate parameters rather than an array, so each remainder size needs its own
            ' spelled-out call. For 65 ranges the Case 6 arm reads indices 59 through 64.
            Select Case leaveLength
                Case 1
                    ' Reached with 2, 31, 60 and so on. For 31 ranges multiA is 1, so this adds
                    ' index 30 to the union built by one loop pass.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1))
                Case 2
                    ' With 3 ranges multiA is 0, so the accumulator (index 0) is joined with
                    ' indices 1 and 2 in a single call.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2))
                Case 3
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3))
                Case 4
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4))
                Case 5
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5))
                Case 6
                    ' With 7 ranges no loop pass runs, and this one call joins index 0 with
                    ' indices 1 through 6.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6))
                Case 7
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7))
                Case 8
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8))
                Case 9
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9))
                Case 10
                    ' With 40 ranges, (40 - 1) Mod 29 = 10 and multiA is 1, so this arm adds
                    ' indices 30 through 39 after one loop pass.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10))
                Case 11
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11))
                Case 12
                    ' The argument list wraps over several source lines but is still one Union
                    ' call, here with 13 arguments: the accumulator and 12 ranges.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12))
                Case 13
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13))
                Case 14
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14))
                Case 15
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15))
                Case 16
                    ' With 75 ranges, 74 Mod 29 = 16 and multiA is 2, so indices 59 through 74 are
                    ' added. Here Floor matters: 74 / 29 is about 2.55, which plain conversion
                    ' would round to 3.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16))
                Case 17
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17))
                Case 18
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18))
                Case 19
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19))
                Case 20
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20))
                Case 21
                    ' With 22 ranges the whole union is built by this single call, joining index 0
                    ' with indices 1 through 21.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21))
                Case 22
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21), lstRange(multiA * 29 + 22))
                Case 23
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21), lstRange(multiA * 29 + 22), lstRange(multiA * 29 + 23))
                Case 24
                    ' This call passes 25 arguments, still within Union's 30-argument limit, as
                    ' every remainder arm does.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21), lstRange(multiA * 29 + 22), lstRange(multiA * 29 + 23),
                                                 lstRange(multiA * 29 + 24))
                Case 25
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21), lstRange(multiA * 29 + 22), lstRange(multiA * 29 + 23),
                                                 lstRange(multiA * 29 + 24), lstRange(multiA * 29 + 25))
                Case 26
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21), lstRange(multiA * 29 + 22), lstRange(multiA * 29 + 23),
                                                 lstRange(multiA * 29 + 24), lstRange(multiA * 29 + 25), lstRange(multiA * 29 + 26))
                Case 27
                    ' Reached with 28, 57 or 86 ranges. For 57, multiA is 1 and indices 30 through
                    ' 56 are added.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21), lstRange(multiA * 29 + 22), lstRange(multiA * 29 + 23),
                                                 lstRange(multiA * 29 + 24), lstRange(multiA * 29 + 25), lstRange(multiA * 29 + 26), lstRange(multiA * 29 + 27))
                Case 28
                    ' The largest remainder arm, passing the accumulator and 28 ranges (29
                    ' arguments). A 29th leftover range would instead complete a batch handled by
                    ' the loop. With 58 ranges, 57 / 29 is about 1.97, so Floor gives multiA 1
                    ' where rounding would give 2, and this arm adds indices 30 through 57.
                    unionRange00 = app.Union(unionRange00, lstRange(multiA * 29 + 1), lstRange(multiA * 29 + 2), lstRange(multiA * 29 + 3), lstRange(multiA * 29 + 4), lstRange(multiA * 29 + 5),
                                                 lstRange(multiA * 29 + 6), lstRange(multiA * 29 + 7), lstRange(multiA * 29 + 8), lstRange(multiA * 29 + 9), lstRange(multiA * 29 + 10), lstRange(multiA * 29 + 11),
                                                 lstRange(multiA * 29 + 12), lstRange(multiA * 29 + 13), lstRange(multiA * 29 + 14), lstRange(multiA * 29 + 15), lstRange(multiA * 29 + 16), lstRange(multiA * 29 + 17),
                                                 lstRange(multiA * 29 + 18), lstRange(multiA * 29 + 19), lstRange(multiA * 29 + 20), lstRange(multiA * 29 + 21), lstRange(multiA * 29 + 22), lstRange(multiA * 29 + 23),
                                                 lstRange(multiA * 29 + 24), lstRange(multiA * 29 + 25), lstRange(multiA * 29 + 26), lstRange(multiA * 29 + 27), lstRange(multiA * 29 + 28))
            End Select
        End If
        ' Returns the accumulated Range, which may hold several areas. For a one-element list it
        ' is the same object that was passed in.
        Return unionRange00
    End Function


End Class
