Imports System.Runtime.InteropServices.Marshal
Imports System.Collections.Generic
Imports Microsoft.Office.Interop.Excel
Imports VelnoMex.Model
Imports VelnoMex.Constant
Imports System.Math
Imports Aspose

    ''' <summary>
    ''' 工作表副本选区表达式的区域合并Helper方法
    ''' </summary>
    Partial Public Class RangeMergeHelper

        ''' <summary>
        ''' 求多个单元格区域的交集
        ''' </summary>
        Public Shared Function IntersectRange(ByVal lstRange As List(Of Microsoft.Office.Interop.Excel.Range)) As Microsoft.Office.Interop.Excel.Range
            ' A missing list gives Nothing instead of raising an error.
            If lstRange Is Nothing Then
                Return Nothing
            End If

            ' Count is never negative, so this only catches an empty list, which also gives
            ' Nothing.
            If lstRange.Count <= 0 Then
                Return Nothing
            End If

            ' Every Intersect call goes through the Application that owns the first range, so all
            ' ranges in the list are expected to belong to that same running instance.
            Dim sampleRange As Microsoft.Office.Interop.Excel.Range = lstRange(0)
            ' Reading lstRange(0) cannot fail here, because the count check above has already
            ' returned for an empty list.
            Dim xlApp As Microsoft.Office.Interop.Excel.Application = sampleRange.Application
            ' Intersect on the Excel Application accepts at most 30 ranges in one call. Each call
            ' spends one of those on the running result, so the entries after the first are taken
            ' 29 at a time. mod29 is how many entries are left after the full batches. For 65
            ' ranges, 64 follow the first, which gives 2 full batches and 6 left over.
            Dim mod29 As Integer = (lstRange.Count - 1) Mod 29
            ' This is the number of full batches of 29 among the entries after the first.
            ' Math.Floor drops the fraction before the value is stored as an Integer, so for 65
            ' ranges 64 / 29 = 2.2 becomes 2.
            Dim divide29 As Integer = Math.Floor((lstRange.Count - 1) / 29)
            ' The Nothing start value is replaced on the next line, so a Nothing result can only
            ' come from the early exits or from an Intersect call.
            Dim intersectRangeRet As Microsoft.Office.Interop.Excel.Range = Nothing
            ' The first range seeds the result. With a single range, that range is returned
            ' unchanged and Intersect is never called.
            intersectRangeRet = lstRange(0)

            ' With fewer than 30 ranges there is no full batch, and only the leftover call below
            ' runs.
            If divide29 > 0 Then
                ' Each pass feeds the result of the previous pass into the next call, so the
                ' shared area narrows batch by batch in list order.
                For i = 0 To divide29 - 1
                    ' Batch i covers indexes i * 29 + 1 through i * 29 + 29, so batch 0 takes 1 to
                    ' 29 and batch 1 takes 30 to 58. Together with the running result that makes
                    ' exactly 30 arguments, the most Intersect takes, so a batch cannot grow by
                    ' even one range. Intersect returns Nothing when the ranges given to it share
                    ' no cells.
                    intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(i * 29 + 1), lstRange(i * 29 + 2), lstRange(i * 29 + 3), lstRange(i * 29 + 4), lstRange(i * 29 + 5), lstRange(i * 29 + 6), lstRange(i * 29 + 7), lstRange(i * 29 + 8), lstRange(i * 29 + 9), lstRange(i * 29 + 10), lstRange(i * 29 + 11), lstRange(i * 29 + 12), lstRange(i * 29 + 13), lstRange(i * 29 + 14), lstRange(i * 29 + 15), lstRange(i * 29 + 16), lstRange(i * 29 + 17), lstRange(i * 29 + 18), lstRange(i * 29 + 19), lstRange(i * 29 + 20), lstRange(i * 29 + 21), lstRange(i * 29 + 22), lstRange(i * 29 + 23), lstRange(i * 29 + 24), lstRange(i * 29 + 25), lstRange(i * 29 + 26), lstRange(i * 29 + 27), lstRange(i * 29 + 28), lstRange(i * 29 + 29))
                    ' Intersection does not depend on order, and once the running result has no
                    ' cells later ranges cannot add any. Stopping here never changes the answer
                    ' and only skips work. For 65 ranges with a disjoint first batch, just one
                    ' Intersect call is made.
                    If intersectRangeRet Is Nothing Then
                        Return Nothing
                    End If
                Next
            End If

            ' When mod29 is 0, the full batches have already reached the last entry. For example,
            ' 30 ranges leave 29 after the first, which is one full batch with nothing over.
            If mod29 > 0 Then
                ' Intersect takes each range as a separate argument rather than as a list, so
                ' every leftover count from 1 to 28 has its own call with exactly that many
                ' trailing arguments. The leftovers start at index divide29 * 29 + 1. For 65
                ' ranges that is index 59 through 64, and 64 is the last entry.
                Select Case mod29
                    ' One range is left over for 2, 31 or 60 ranges, and for 31 it is index 30.
                    ' This call passes 2 arguments. No Nothing check follows any leftover call,
                    ' because its result is returned as it is.
                    Case 1
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1))
                    ' Two are left over for 3, 32 or 61 ranges. With 3 ranges divide29 is 0, so
                    ' indexes 1 and 2 join the first range in one call of 3 arguments.
                    Case 2
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2))
                    ' Three are left over for 4, 33 or 62 ranges. For 33 the single batch ends at
                    ' index 29, and this call of 4 arguments takes 30 through 32.
                    Case 3
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3))
                    ' Four are left over for 5, 34 or 63 ranges. For 63 two batches end at index
                    ' 58, and this call of 5 arguments adds 59 through 62.
                    Case 4
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4))
                    ' Five are left over for 6, 35 or 64 ranges. For 6 ranges no batch runs, and
                    ' this single call of 6 arguments does all the work.
                    Case 5
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5))
                    ' Six are left over for 7, 36 or 65 ranges. For 36 this call of 7 arguments
                    ' takes indexes 30 through 35.
                    Case 6
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6))
                    ' Seven are left over for 8, 37 or 66 ranges. For 66 divide29 is 2, and this
                    ' call of 8 arguments takes indexes 59 through 65.
                    Case 7
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7))
                    ' Eight are left over for 9, 38 or 67 ranges. For 9 ranges, indexes 1 to 8
                    ' join the first in one call of 9 arguments.
                    Case 8
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8))
                    ' Nine are left over for 10, 39 or 68 ranges. For 39 this call of 10 arguments
                    ' takes indexes 30 through 38.
                    Case 9
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9))
                    ' Ten are left over for 11, 40 or 69 ranges. For 69 this call of 11 arguments
                    ' takes indexes 59 through 68.
                    Case 10
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10))
                    ' Eleven are left over for 12, 41 or 70 ranges. For 12 ranges, all of them go
                    ' into one call of 12 arguments.
                    Case 11
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11))
                    ' Twelve are left over for 13, 42 or 71 ranges. For 42 this call of 13
                    ' arguments takes indexes 30 through 41.
                    Case 12
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12))
                    ' Thirteen are left over for 14, 43 or 72 ranges. For 72 this call of 14
                    ' arguments takes indexes 59 through 71.
                    Case 13
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13))
                    ' Fourteen are left over for 15, 44 or 73 ranges. For 15 ranges, all of them
                    ' go into one call of 15 arguments.
                    Case 14
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14))
                    ' Fifteen are left over for 16, 45 or 74 ranges. For 45 this call of 16
                    ' arguments takes indexes 30 through 44.
                    Case 15
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15))
                    ' Sixteen are left over for 17, 46 or 75 ranges. For 75 this call of 17
                    ' arguments takes indexes 59 through 74.
                    Case 16
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16))
                    ' Seventeen are left over for 18, 47 or 76 ranges. For 18 ranges, all of them
                    ' go into one call of 18 arguments.
                    Case 17
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17))
                    ' Eighteen are left over for 19, 48 or 77 ranges. For 48 this call of 19
                    ' arguments takes indexes 30 through 47.
                    Case 18
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18))
                    ' Nineteen are left over for 20, 49 or 78 ranges. For 78 this call of 20
                    ' arguments takes indexes 59 through 77.
                    Case 19
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19))
                    ' Twenty are left over for 21, 50 or 79 ranges. For 21 ranges, all of them go
                    ' into one call of 21 arguments.
                    Case 20
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20))
                    ' Twenty-one are left over for 22, 51 or 80 ranges. For 51 this call of 22
                    ' arguments takes indexes 30 through 50.
                    Case 21
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21))
                    ' Twenty-two are left over for 23, 52 or 81 ranges. For 81 this call of 23
                    ' arguments takes indexes 59 through 80.
                    Case 22
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21), lstRange(divide29 * 29 + 22))
                    ' Twenty-three are left over for 24, 53 or 82 ranges. For 24 ranges, all of
                    ' them go into one call of 24 arguments.
                    Case 23
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21), lstRange(divide29 * 29 + 22), lstRange(divide29 * 29 + 23))
                    ' Twenty-four are left over for 25, 54 or 83 ranges. For 54 this call of 25
                    ' arguments takes indexes 30 through 53.
                    Case 24
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21), lstRange(divide29 * 29 + 22), lstRange(divide29 * 29 + 23), lstRange(divide29 * 29 + 24))
                    ' Twenty-five are left over for 26, 55 or 84 ranges. For 84 this call of 26
                    ' arguments takes indexes 59 through 83.
                    Case 25
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21), lstRange(divide29 * 29 + 22), lstRange(divide29 * 29 + 23), lstRange(divide29 * 29 + 24), lstRange(divide29 * 29 + 25))
                    ' Twenty-six are left over for 27, 56 or 85 ranges. For 27 ranges, all of them
                    ' go into one call of 27 arguments.
                    Case 26
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21), lstRange(divide29 * 29 + 22), lstRange(divide29 * 29 + 23), lstRange(divide29 * 29 + 24), lstRange(divide29 * 29 + 25), lstRange(divide29 * 29 + 26))
                    ' Twenty-seven are left over for 28, 57 or 86 ranges. For 57 this call of 28
                    ' arguments takes indexes 30 through 56.
                    Case 27
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21), lstRange(divide29 * 29 + 22), lstRange(divide29 * 29 + 23), lstRange(divide29 * 29 + 24), lstRange(divide29 * 29 + 25), lstRange(divide29 * 29 + 26), lstRange(divide29 * 29 + 27))
                    ' Twenty-eight is the largest leftover, for 29, 58 or 87 ranges. For 58 this
                    ' call of 29 arguments takes indexes 30 through 57. A remainder of 29 cannot
                    ' occur because it would form a full batch, so values 1 to 28 cover every case
                    ' and no Case Else is needed.
                    Case 28
                        intersectRangeRet = xlApp.Intersect(intersectRangeRet, lstRange(divide29 * 29 + 1), lstRange(divide29 * 29 + 2), lstRange(divide29 * 29 + 3), lstRange(divide29 * 29 + 4), lstRange(divide29 * 29 + 5), lstRange(divide29 * 29 + 6), lstRange(divide29 * 29 + 7), lstRange(divide29 * 29 + 8), lstRange(divide29 * 29 + 9), lstRange(divide29 * 29 + 10), lstRange(divide29 * 29 + 11), lstRange(divide29 * 29 + 12), lstRange(divide29 * 29 + 13), lstRange(divide29 * 29 + 14), lstRange(divide29 * 29 + 15), lstRange(divide29 * 29 + 16), lstRange(divide29 * 29 + 17), lstRange(divide29 * 29 + 18), lstRange(divide29 * 29 + 19), lstRange(divide29 * 29 + 20), lstRange(divide29 * 29 + 21), lstRange(divide29 * 29 + 22), lstRange(divide29 * 29 + 23), lstRange(divide29 * 29 + 24), lstRange(divide29 * 29 + 25), lstRange(divide29 * 29 + 26), lstRange(divide29 * 29 + 27), lstRange(divide29 * 29 + 28))
                End Select
            End If

            ' Callers get Nothing for a missing or empty list. Intersect also returns Nothing when
            ' the ranges share no cells, so the result must be checked before use.
            Return intersectRangeRet
        End Function

    End Class
