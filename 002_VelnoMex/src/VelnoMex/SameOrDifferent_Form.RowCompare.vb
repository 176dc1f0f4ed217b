' Compares two Excel ranges row by row. ReadRanges turns each range into key and content records,
' and CompareRows matches them by key and sorts them into left-only, right-only, same and
' different lists. A row's key comes from one column, and its content is the chosen columns joined
' by a separator, so two rows count as the same when those joined strings are equal. Option
' Compare Text makes the key and content comparisons ignore case. Every method uses On Error
' Resume Next, so a failing step leaves partial lists instead of raising an error.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class SameOrDifferent_Form
    Inherits Component.MyForm

    Partial Private Class RowComparer
        Public OnlyLeft As List(Of ComparedRow)
        Public OnlyRight As List(Of ComparedRow)
        Public SameLeft As List(Of ComparedRow)
        Public SameRight As List(Of ComparedRow)
        Public DiffLeft As List(Of ComparedRow)
        Public DiffRight As List(Of ComparedRow)
        ''' <summary>
        ''' These are the rows read from the first and second range. Each Read*Rows call clears and
        ''' refills only its own list.
        ''' </summary>
        Private leftRows As List(Of ComparedRow)
        Private rightRows As List(Of ComparedRow)
        ''' <summary>
        ''' If either range is Nothing, neither list is read. Otherwise the left rows are read
        ''' before the right rows.
        ''' </summary>
        Public Sub ReadRanges(firstRange As Excel.Range, secondRange As Excel.Range, keyColumn As Integer, cpCols As List(Of Integer))
            On Error Resume Next
            If firstRange Is Nothing Or secondRange Is Nothing Then
                Exit Sub
            End If
            Call ReadLeftRows(firstRange, keyColumn, cpCols)
            Call ReadRightRows(secondRange, keyColumn, cpCols)
        End Sub

        Private Sub ReadLeftRows(sourceRange As Excel.Range, keyColumn As Integer, cpCols As List(Of Integer))
            On Error Resume Next
            If sourceRange Is Nothing Then Exit Sub
            Call leftRows.Clear()
            Dim uu As New Component.UnUseExcelDatar
            Call uu.ReadRange(sourceRange)
            ' Empty compared cells take this default text. An empty key cell becomes an empty
            ' string instead.
            Dim defaultText As String = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Htx4OHNJda9()
            Dim va As String
            Dim pq As String
            For i As Long = 1 To uu.rows Step 1
                Dim rowItem As New ComparedRow
                rowItem.Key = uu.data(i, keyColumn)
                If rowItem.Key Is Nothing Then
                    rowItem.Key = ""
                End If
                pq = ""
                For Each rangeIndex In cpCols
                    va = uu.data(i, rangeIndex)
                    If va Is Nothing Then
                        va = defaultText
                    End If
                    ' Column index 1 resets pq rather than appending to it. For cpCols {1,3}, pq
                    ' is v1 & sep & v3. For {2,3}, it is "" & sep & v2 & sep & v3, which has a
                    ' leading separator. If a 1 comes later in the list, the earlier values are
                    ' discarded.
                    If rangeIndex = 1 Then
                        pq = va
                    Else
                        pq = pq & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(192898) & va
                    End If
                Next
                '不把合并单元格空值按默认测试值转换，否则将分辨不了真正的空值
                rowItem.Content = pq
                ' The address comes from row i of the source range, the same index used to read
                ' uu.data.
                rowItem.Address = sourceRange.Rows(i).Address
                leftRows.Add(rowItem)
            Next
        End Sub
        ''' <summary>
        ''' Follows the same steps as ReadLeftRows, but fills rightRows from the second range.
        ''' </summary>
        Private Sub ReadRightRows(sourceRange As Excel.Range, keyColumn As Integer, cpCols As List(Of Integer))
            On Error Resume Next
            If sourceRange Is Nothing Then Exit Sub
            Call rightRows.Clear()
            Dim uu As New Component.UnUseExcelDatar
            Call uu.ReadRange(sourceRange)
            Dim defaultText As String = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Htx4OHNJda9()
            Dim va As String
            Dim pq As String
            For i As Long = 1 To uu.rows Step 1
                Dim rowItem As New ComparedRow
                rowItem.Key = uu.data(i, keyColumn)
                If rowItem.Key Is Nothing Then
                    rowItem.Key = ""
                End If
                pq = ""
                For Each rangeIndex In cpCols
                    va = uu.data(i, rangeIndex)
                    If va Is Nothing Then
                        va = defaultText
                    End If
                    If rangeIndex = 1 Then
                        pq = va
                    Else
                        pq = pq & nOISMmvmrKMpuXtXEDh.l1baPxvVuraQsopaNGn.FNxH38eafDP(192898) & va
                    End If
                Next
                '不把合并单元格空值按默认测试值转换，否则将分辨不了真正的空值
                rowItem.Content = pq
                rowItem.Address = sourceRange.Rows(i).Address
                rightRows.Add(rowItem)
            Next
        End Sub
        ''' <summary>
        ''' Call only after ReadRanges has filled both row lists. Results are appended to the
        ''' public lists, which are never cleared here, and every first-range row is compared with
        ''' every second-range row.
        ''' </summary>
        Public Sub CompareRows()
            On Error Resume Next
            For Each item In leftRows
                Dim HasTheSecKey As Boolean = False
                For Each item2 In rightRows
                    ' Keys match case-insensitively. A left row whose key appears in several right
                    ' rows is added once per match. For example, a left "A" against right "a" and
                    ' "A" yields two pairs.
                    If item.Key = item2.Key Then
                        HasTheSecKey = True
                        If item.Content = item2.Content Then
                            ' SameLeft and SameRight grow together, so the same index in each
                            ' holds one matched pair. DiffLeft and DiffRight pair the same
                            ' way.
                            Call SameLeft.Add(item)
                            Call SameRight.Add(item2)
                        Else
                            Call DiffLeft.Add(item)
                            Call DiffRight.Add(item2)
                        End If
                    End If
                Next
                ' A left row goes to OnlyLeft only when no right row shares its key, whether the
                ' contents matched or not.
                If HasTheSecKey = False Then
                    Call OnlyLeft.Add(item)
                End If
            Next
            ' This pass only checks whether each right key exists on the left. It stops at the
            ' first match and adds no pairs, because the first pass already recorded them.
            For Each item In rightRows
                Dim HasTheFirstKey As Boolean = False
                For Each item2 In leftRows
                    If item.Key = item2.Key Then
                        HasTheFirstKey = True
                        Exit For
                    End If
                Next
                If HasTheFirstKey = False Then
                    Call OnlyRight.Add(item)
                End If
            Next
        End Sub

    End Class


End Class
End Namespace
