Imports Microsoft.Office.Interop


Partial Public Class RangeMergeHelper

    ''' <summary>
    ''' 合并区域 最快模式
    ''' </summary>
    ''' <param name="lstRange"></param>
    Public Shared Function UnionRangeFast(lstRange As List(Of Excel.Range)) As Excel.Range
        ' Merges all ranges in the list into one range. Application.Union accepts at most 30
        ' ranges per call, so the list is merged in blocks of 30. The block results are then
        ' merged by a recursive call, and the leftover ranges are merged last. A null list returns
        ' Nothing.
        If lstRange Is Nothing Then
            ' Null and empty input both come back as Nothing, so a caller cannot tell the two
            ' apart from the result. It must test for Nothing before calling any member on the
            ' returned range.
            Return Nothing
        End If

        ' An empty list also returns Nothing, so lstRange(0) below always exists.
        If lstRange.Count <= 0 Then
            ' The recursive call below never ends up here. It passes tempLst only when ceilCount
            ' is at least 1, so tempLst always holds one or more block results.
            Return Nothing
        End If

        ' This element is read only to reach its Application and is merged like every other
        ' element. At an inner recursion level it is the merged first block, not one of the
        ' caller's ranges.
        Dim firstRange = lstRange(0)
        ' Union is a method of the Application, not of a Range, so the Application of the first
        ' range does every merge at this level. Excel's Union fails for ranges on different
        ' worksheets, so the ranges are expected to share one sheet.
        Dim firstRangeApp = firstRange.Application
        ' Stays Nothing when there is no full block of 30. The leftover step then starts from a
        ' plain list element.
        Dim unionRange As Excel.Range = Nothing

        ' Number of ranges after the last full block, from 0 to 29. Example: 65 ranges give mod30
        ' = 5.
        Dim mod30 = CInt(lstRange.Count Mod 30)

        ' Count / 30 is floating-point division, so Math.Floor gives the number of full blocks of
        ' 30. Example: 65 ranges give 2 blocks, covering indices 0 to 59. The leftovers then start
        ' at index ceilCount * 30 = 60.
        Dim ceilCount = CInt(Math.Floor(lstRange.Count / 30))

        ' This is true only when Count is 30 or more. Example: 29 ranges give ceilCount = 0 and
        ' mod30 = 29, so this step is skipped and all 29 ranges take the leftover path. 30 ranges
        ' give ceilCount = 1 and mod30 = 0, so only this step runs.
        If ceilCount > 0 Then

            ' Holds one merged range per full block, in list order.
            Dim tempLst As New List(Of Excel.Range)

            ' The highest index read is (ceilCount - 1) * 30 + 29, which equals ceilCount * 30 -
            ' 1. It stays below Count because ceilCount * 30 never exceeds Count. With 65 ranges
            ' the loop runs for unionIndex 0 and 1 and stops at index 59.
            For unionIndex = 0 To ceilCount - 1


                ' Block unionIndex covers indices unionIndex * 30 through unionIndex * 30 + 29.
                ' That is exactly 30 arguments, the most Union takes in one call.
                Dim tempRange = firstRangeApp.Union(lstRange(unionIndex * 30), lstRange(unionIndex * 30 + 1), lstRange(unionIndex * 30 + 2), lstRange(unionIndex * 30 + 3), lstRange(unionIndex * 30 + 4),
                                                    lstRange(unionIndex * 30 + 5), lstRange(unionIndex * 30 + 6), lstRange(unionIndex * 30 + 7), lstRange(unionIndex * 30 + 8), lstRange(unionIndex * 30 + 9),
                                                    lstRange(unionIndex * 30 + 10), lstRange(unionIndex * 30 + 11), lstRange(unionIndex * 30 + 12), lstRange(unionIndex * 30 + 13), lstRange(unionIndex * 30 + 14),
                                                    lstRange(unionIndex * 30 + 15), lstRange(unionIndex * 30 + 16), lstRange(unionIndex * 30 + 17), lstRange(unionIndex * 30 + 18), lstRange(unionIndex * 30 + 19),
                                                    lstRange(unionIndex * 30 + 20), lstRange(unionIndex * 30 + 21), lstRange(unionIndex * 30 + 22), lstRange(unionIndex * 30 + 23), lstRange(unionIndex * 30 + 24),
                                                    lstRange(unionIndex * 30 + 25), lstRange(unionIndex * 30 + 26), lstRange(unionIndex * 30 + 27), lstRange(unionIndex * 30 + 28), lstRange(unionIndex * 30 + 29))
                ' After the loop, tempLst.Count equals ceilCount. Each entry is one Union result
                ' of 30 ranges, and it can hold several areas when those ranges are not adjacent
                ' on the sheet.
                tempLst.Add(tempRange)

            Next

            ' The block results are merged the same way. The recursion ends because ceilCount is
            ' at most Count / 30, so each level has about a thirtieth as many items. With 65
            ' ranges the inner call gets 2 items, finds no full block, and merges them as
            ' leftovers. With exactly 30 ranges the inner call gets one item and returns it
            ' unchanged.
            unionRange = UnionRangeFast(tempLst)
        End If

        ' When mod30 is 0, every range was inside a full block, so unionRange is already complete.
        If mod30 > 0 Then
            ' Union needs at least two arguments. With no block result, the first leftover
            ' therefore becomes the starting range instead of being merged with Nothing.
            If unionRange Is Nothing Then
                ' With a single range in the list, this returns that same list element, not a new
                ' Union result.
                unionRange = lstRange(ceilCount * 30)
            Else
                ' Here unionRange already covers every full block, so adding lstRange(ceilCount *
                ' 30) needs only two arguments, the fewest Union accepts. With 65 ranges this
                ' merges the recursive result for indices 0 to 59 with index 60.
                unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30))
            End If


            ' The first leftover is already in unionRange. The cases below add the remaining mod30
            ' - 1 ranges, starting at index ceilCount * 30 + 1.
            If mod30 > 1 Then
                ' Case n passes unionRange plus n - 1 ranges, n arguments in all. Example: 65
                ' ranges give Case 5, which merges unionRange with indices 61 to 64.
                Select Case mod30
                    ' A single leftover is already in unionRange after the step above, so nothing
                    ' more is added. Example: 31 ranges give mod30 = 1, index 30 was merged above,
                    ' and that result is returned as it stands.
                    Case 1

                    ' In every case the last index read is ceilCount * 30 + mod30 - 1, which
                    ' equals Count - 1, so each case reads exactly to the end of the list.
                    ' Example: 32 ranges give ceilCount 1 and mod30 2, index 30 was merged above,
                    ' and this case adds index 31.
                    Case 2
                        ' With only 2 ranges and no block, unionRange is still lstRange(0), and
                        ' this is the only Union call made. It merges lstRange(0) with
                        ' lstRange(1).
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1))
                    ' Union requires its first two Range arguments and takes the rest as optional,
                    ' so each case simply stops after its own count. Example: 63 ranges give
                    ' ceilCount 2 and mod30 3, index 60 joins above, and this case adds 61 and 62.
                    Case 3
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2))
                    ' Example: 94 ranges give ceilCount 3 and mod30 4. The three block results go
                    ' through the recursive call, index 90 joins them above, and this case adds
                    ' indices 91 to 93.
                    Case 4
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3))
                    ' One call here merges four more ranges into unionRange. So the leftover stage
                    ' makes at most two Union calls for any mod30: one above when blocks exist,
                    ' and one here.
                    Case 5
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2),
                                                     lstRange(ceilCount * 30 + 3), lstRange(ceilCount * 30 + 4))
                    ' Example: 6 ranges and no block. unionRange begins as lstRange(0) with no
                    ' Union call, and this single six-argument call produces the whole result.
                    Case 6
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5))
                    ' Example: 937 ranges give ceilCount 31 and mod30 7. The 31 block results
                    ' recurse, and that inner level finds one full block plus one leftover. At
                    ' this outer level, index 930 joins above and this case adds indices 931 to
                    ' 936.
                    Case 7
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6))
                    ' The arguments after unionRange are the consecutive indices ceilCount * 30 +
                    ' 1 through ceilCount * 30 + 7. When editing a case, skipping an index would
                    ' drop a range, and repeating one would merge it twice.
                    Case 8
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7))
                    ' Example: 39 ranges give ceilCount 1 and mod30 9. Block 0 to 29 goes through
                    ' the recursion, index 30 joins above, and this case adds indices 31 to 38.
                    Case 9
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8))
                    ' Example: 10 ranges give ceilCount 0. unionRange is index 0, and this one
                    ' call passes it together with indices 1 to 9, ten arguments in all.
                    Case 10
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9))
                    ' Example: 71 ranges give ceilCount 2 and mod30 11. Blocks cover 0 to 59,
                    ' index 60 joins above, and this case adds indices 61 to 70.
                    Case 11
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10))
                    ' Example: 132 ranges give ceilCount 4, since Math.Floor(4.4) is 4, and mod30
                    ' 12. Leftovers start at 120, which joins above, and this case adds 121 to
                    ' 131.
                    Case 12
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11))
                    ' The case is chosen by Count Mod 30 alone, not by how many blocks there were.
                    ' So 13, 43 and 73 ranges all reach this case, with leftovers starting at
                    ' index 0, 30 and 60.
                    Case 13
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12))
                    ' Example: with 44 ranges the recursive call receives one block result and
                    ' returns it unchanged. Index 30 joins it above, and this case adds indices 31
                    ' to 43.
                    Case 14
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13))
                    ' Example: 15 ranges and no block. Indices 1 to 14 join lstRange(0) in a
                    ' single call of fifteen arguments.
                    Case 15
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14))
                    ' Example: 76 ranges give ceilCount 2 and mod30 16. Indices 0 to 59 form two
                    ' blocks, 60 joins above, and this case adds 61 to 75.
                    Case 16
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15))
                    ' No handler surrounds any Union call here. If Excel rejects the arguments,
                    ' for example ranges on another sheet, the exception leaves the method, and
                    ' the caller gets no partial merge.
                    Case 17
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16))
                    ' Example: 108 ranges give ceilCount 3 and mod30 18. Index 90 joins the
                    ' recursive result above, and this case adds indices 91 to 107.
                    Case 18
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17))
                    ' Example: 19 ranges and no block. unionRange starts as lstRange(0), and this
                    ' call adds indices 1 to 18, nineteen arguments in one Union.
                    Case 19
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18))
                    ' Example: 50 ranges. Count / 30 is about 1.67 and Math.Floor makes it 1, so
                    ' one block covers 0 to 29. Index 30 joins above, and this case adds 31 to 49.
                    Case 20
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19))
                    ' Example: 951 ranges give ceilCount 31 and mod30 21. The 31 block results
                    ' recurse as in the 937 case, index 930 joins above, and this case adds 931 to
                    ' 950.
                    Case 21
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20))
                    ' Example: 82 ranges give ceilCount 2 and mod30 22. Index 60 joins above, and
                    ' this case adds indices 61 to 81.
                    Case 22
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21))
                    ' Example: 113 ranges give ceilCount 3 and mod30 23. Index 90 joins above, and
                    ' this case adds indices 91 to 112.
                    Case 23
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21), lstRange(ceilCount * 30 + 22))
                    ' Example: 24 ranges and no block. lstRange(0) is the starting range, and this
                    ' call adds indices 1 to 23 in one step.
                    Case 24
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21), lstRange(ceilCount * 30 + 22),
                                                     lstRange(ceilCount * 30 + 23))
                    ' Example: 55 ranges give ceilCount 1 and mod30 25. Block 0 to 29 recurses and
                    ' comes back unchanged, index 30 joins above, and this case adds 31 to 54.
                    Case 25
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21), lstRange(ceilCount * 30 + 22),
                                                     lstRange(ceilCount * 30 + 23), lstRange(ceilCount * 30 + 24))
                    ' Example: 146 ranges give ceilCount 4 and mod30 26. Leftovers start at 120,
                    ' which joins above, and this case adds 121 to 145.
                    Case 26
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21), lstRange(ceilCount * 30 + 22),
                                                     lstRange(ceilCount * 30 + 23), lstRange(ceilCount * 30 + 24), lstRange(ceilCount * 30 + 25))
                    ' Example: 27 ranges and no block. All 27 are merged by this single call, with
                    ' lstRange(0) passed as unionRange.
                    Case 27
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21), lstRange(ceilCount * 30 + 22),
                                                     lstRange(ceilCount * 30 + 23), lstRange(ceilCount * 30 + 24), lstRange(ceilCount * 30 + 25),
                                                     lstRange(ceilCount * 30 + 26))
                    ' Example: 58 ranges give ceilCount 1 and mod30 28. Index 30 joins the block
                    ' result above, and this case adds 31 to 57.
                    Case 28
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21), lstRange(ceilCount * 30 + 22),
                                                     lstRange(ceilCount * 30 + 23), lstRange(ceilCount * 30 + 24), lstRange(ceilCount * 30 + 25),
                                                     lstRange(ceilCount * 30 + 26), lstRange(ceilCount * 30 + 27))
                    ' Example: 59 ranges give one block for 0 to 29, index 30 joins above, and
                    ' this case adds 31 to 58, the last index. A list of exactly 29 ranges also
                    ' lands here, starting from lstRange(0).
                    Case 29
                        ' The largest case passes unionRange plus 28 ranges, 29 arguments, within
                        ' the limit of 30.
                        unionRange = firstRangeApp.Union(unionRange, lstRange(ceilCount * 30 + 1), lstRange(ceilCount * 30 + 2), lstRange(ceilCount * 30 + 3),
                                                     lstRange(ceilCount * 30 + 4), lstRange(ceilCount * 30 + 5), lstRange(ceilCount * 30 + 6),
                                                     lstRange(ceilCount * 30 + 7), lstRange(ceilCount * 30 + 8), lstRange(ceilCount * 30 + 9),
                                                     lstRange(ceilCount * 30 + 10), lstRange(ceilCount * 30 + 11), lstRange(ceilCount * 30 + 12), lstRange(ceilCount * 30 + 13),
                                                     lstRange(ceilCount * 30 + 14), lstRange(ceilCount * 30 + 15), lstRange(ceilCount * 30 + 16),
                                                     lstRange(ceilCount * 30 + 17), lstRange(ceilCount * 30 + 18), lstRange(ceilCount * 30 + 19),
                                                     lstRange(ceilCount * 30 + 20), lstRange(ceilCount * 30 + 21), lstRange(ceilCount * 30 + 22),
                                                     lstRange(ceilCount * 30 + 23), lstRange(ceilCount * 30 + 24), lstRange(ceilCount * 30 + 25),
                                                     lstRange(ceilCount * 30 + 26), lstRange(ceilCount * 30 + 27), lstRange(ceilCount * 30 + 28))

                End Select

            End If

        End If

        ' Nothing for a null or empty list. Otherwise this is the merge of every range, with
        ' blocks first and leftovers after, in list order.
        Return unionRange
    End Function

End Class
