' Combines a list of Excel ranges into one multi-area range through Application.Union, which
' accepts at most 30 ranges per call. UnionRangeFast cuts the list into full blocks of 30 and
' unions each block in a single call. It then recurses on the list of block results, so each level
' shrinks the count about thirtyfold. The leftover items that do not fill a block are folded into
' that result with one more call sized to their number. Every Union call goes through the
' Application of the first list item, and the input list itself is only read, never modified.
Imports System.Runtime.CompilerServices
Imports Microsoft.Office.Interop.Excel

Namespace VelnoMex.Utils
Partial Public Class RangeMergeHelper
#Region "合并单元格"
    ''' <summary>
    ''' 合并多个单元格处理(快速合并)(返回新区域，原区域不改变位置与内容)
    ''' </summary>
    ''' <param name="lstRange">单元格区域集合</param>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Shared Function UnionRangeFast(ByVal lstRange As List(Of Range)) As Range
        ' A null list yields Nothing rather than an exception, so callers must check the result
        ' before using it.
        If lstRange Is Nothing Then
            Return Nothing
        End If

        ' An empty list also yields Nothing. Passing this check guarantees that lstRange.Item(0)
        ' below exists; Count cannot be negative, so this only catches a count of zero.
        If lstRange.Count <= 0 Then
            Return Nothing
        End If

        ' The first item supplies the host Application, and every later Union call runs on it, so
        ' all items are expected to belong to that same Excel instance.
        Dim tmpRange As Range = lstRange.Item(0)
        Dim tmpApp As Application = tmpRange.Application

        ' Stays Nothing until either the block recursion or the remainder branch assigns it. With
        ' a non-empty list at least one of them runs, because sc and xc cannot both be zero when
        ' Count is 1 or more.
        Dim unionRange As Microsoft.Office.Interop.Excel.Range = Nothing

        ' The remainder is the number of items left over after the full blocks of 30. For 75
        ' ranges, xc = 75 Mod 30 = 15.
        Dim xc As Integer = lstRange.Count Mod 30
        ' The number of full blocks of 30. Math.Floor returns a Double that is narrowed back to
        ' Integer, which is exact here because the floored value is whole. For 75 ranges, sc =
        ' Floor(2.5) = 2.
        Dim sc As Integer = Math.Floor(lstRange.Count / 30)

        ' Only lists with 30 or more items take the block path; shorter ones go straight to the
        ' remainder branch.
        If sc > 0 Then
            ' Holds one combined range per block. Its final length is sc, and it becomes the input
            ' of the recursive call.
            Dim lstTmp As New List(Of Range)
            ' Block i covers list indexes i*30 through i*30+29. For sc = 2 that is 0 to 29 and 30
            ' to 59, leaving index 60 onward for the remainder.
            For i As Integer = 0 To sc - 1

                ' Thirty arguments is the most a single Union call accepts, so each block fills
                ' the whole argument list in one call.
                Dim tmpRange1 As Range = tmpApp.Union _
                    (lstRange(i * 30), lstRange(i * 30 + 1), lstRange(i * 30 + 2), lstRange(i * 30 + 3), lstRange(i * 30 + 4), _
                     lstRange(i * 30 + 5), lstRange(i * 30 + 6), lstRange(i * 30 + 7), lstRange(i * 30 + 8), lstRange(i * 30 + 9), _
                     lstRange(i * 30 + 10), lstRange(i * 30 + 11), lstRange(i * 30 + 12), lstRange(i * 30 + 13), lstRange(i * 30 + 14), _
                     lstRange(i * 30 + 15), lstRange(i * 30 + 16), lstRange(i * 30 + 17), lstRange(i * 30 + 18), lstRange(i * 30 + 19), _
                     lstRange(i * 30 + 20), lstRange(i * 30 + 21), lstRange(i * 30 + 22), lstRange(i * 30 + 23), lstRange(i * 30 + 24), _
                     lstRange(i * 30 + 25), lstRange(i * 30 + 26), lstRange(i * 30 + 27), lstRange(i * 30 + 28), lstRange(i * 30 + 29))

                ' Block results are collected rather than unioned inside this loop, so that the
                ' next level can again merge them 30 at a time.
                lstTmp.Add(tmpRange1)

            Next

            ' Recursing on the block results reuses the same split. With 2 blocks it takes only
            ' the remainder path and unions the two results. With 900 items, the 30 block results
            ' collapse into one more block at the next level. Depth grows by only one level per
            ' thirtyfold increase in items.
            unionRange = UnionRangeFast(lstTmp)
        End If


        ' Skipped when the count is an exact multiple of 30, which leaves the recursive result as
        ' the final range. For exactly 30 items, the recursion receives one block and simply
        ' returns it.
        If xc > 0 Then
            ' Nothing here means there were no full blocks (fewer than 30 items), so the first
            ' remainder item starts the result instead of being unioned.
            If unionRange Is Nothing Then
                ' With a single-item list, this makes the result that same Range object unchanged,
                ' and no Union call is made at all.
                unionRange = lstRange(sc * 30)
            Else
                ' The first remainder item is joined on its own so that each case below only needs
                ' unionRange plus xc-1 more items. This keeps even case 29 at 29 arguments, under
                ' the limit of 30.
                unionRange = tmpApp.Union(unionRange, lstRange(sc * 30))
            End If

            ' Union takes a fixed argument list, so each remainder size has its own call listing
            ' exactly the items at sc*30+1 through sc*30+xc-1.
            Select Case xc
                ' Only one leftover item exists, and it was already merged above, so nothing
                ' remains to add.
                Case 1
                    'Do Nothing
                Case 2
                    ' Two leftovers: index sc*30 was merged above, and sc*30+1 is added here.
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1))
                Case 3
                    ' Three leftovers: with 33 items, sc = 1, so index 30 was merged above and
                    ' indexes 31 and 32 are added here to the first block's result.
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2))
                Case 4
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3))
                Case 5
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4))
                Case 6
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5))
                Case 7
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6))
                Case 8
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7))
                Case 9
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8))
                Case 10
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9))
                Case 11
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10))
                Case 12
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11))
                Case 13
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12))
                Case 14
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13))
                Case 15
                    ' For 75 ranges this branch runs: index 60 was merged above, and indexes 61
                    ' through 74 are added here to the union of the two blocks.
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14))
                Case 16
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15))
                Case 17
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16))
                Case 18
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17))
                Case 19
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18))
                Case 20
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19))
                Case 21
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20))
                Case 22
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21))
                Case 23
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21), lstRange(sc * 30 + 22))
                Case 24
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21), lstRange(sc * 30 + 22), lstRange(sc * 30 + 23))
                Case 25
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21), lstRange(sc * 30 + 22), lstRange(sc * 30 + 23), lstRange(sc * 30 + 24))
                Case 26
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21), lstRange(sc * 30 + 22), lstRange(sc * 30 + 23), lstRange(sc * 30 + 24), lstRange(sc * 30 + 25))
                Case 27
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21), lstRange(sc * 30 + 22), lstRange(sc * 30 + 23), lstRange(sc * 30 + 24), lstRange(sc * 30 + 25),
                                              lstRange(sc * 30 + 26))
                Case 28
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21), lstRange(sc * 30 + 22), lstRange(sc * 30 + 23), lstRange(sc * 30 + 24), lstRange(sc * 30 + 25),
                                              lstRange(sc * 30 + 26), lstRange(sc * 30 + 27))
                Case 29
                    ' This is the largest possible remainder: 28 items plus unionRange make 29
                    ' arguments. A thirtieth leftover cannot occur, because it would have formed
                    ' another full block.
                    unionRange = tmpApp.Union(unionRange, lstRange(sc * 30 + 1), lstRange(sc * 30 + 2), lstRange(sc * 30 + 3), lstRange(sc * 30 + 4), lstRange(sc * 30 + 5),
                                              lstRange(sc * 30 + 6), lstRange(sc * 30 + 7), lstRange(sc * 30 + 8), lstRange(sc * 30 + 9), lstRange(sc * 30 + 10),
                                              lstRange(sc * 30 + 11), lstRange(sc * 30 + 12), lstRange(sc * 30 + 13), lstRange(sc * 30 + 14), lstRange(sc * 30 + 15),
                                              lstRange(sc * 30 + 16), lstRange(sc * 30 + 17), lstRange(sc * 30 + 18), lstRange(sc * 30 + 19), lstRange(sc * 30 + 20),
                                              lstRange(sc * 30 + 21), lstRange(sc * 30 + 22), lstRange(sc * 30 + 23), lstRange(sc * 30 + 24), lstRange(sc * 30 + 25),
                                              lstRange(sc * 30 + 26), lstRange(sc * 30 + 27), lstRange(sc * 30 + 28))
            End Select

        End If

        ' Returns the combined range, or for a one-item list the input item itself.
        Return unionRange
    End Function

#End Region

End Class

End Namespace
