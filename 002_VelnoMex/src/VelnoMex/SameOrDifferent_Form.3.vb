Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class SameOrDifferent_Form
    Inherits Component.MyForm

    Partial Private Class t6MK1d4Ah76iYfnVLKy
        Public UjDHHdurx8j As List(Of ComparedRow)
        Public vmSHHZbk8Hr As List(Of ComparedRow)
        Public s5WHHpXVGp6 As List(Of ComparedRow)
        Public asWHHqx71Dc As List(Of ComparedRow)
        Public uXoHHh2Klqu As List(Of ComparedRow)
        Public WBYHHFgBf51 As List(Of ComparedRow)
        Private Py8HHbxkZvg As List(Of ComparedRow)
        Private eo7HHQdRLuw As List(Of ComparedRow)
        Public Sub xTAHHT4SBXR(firstRange As Excel.Range, secondRange As Excel.Range, keyColumn As Integer, cpCols As List(Of Integer))
            ' Any failing statement is skipped and the loop goes on, so a row can be stored with
            ' only some fields set.
            On Error Resume Next
            If firstRange Is Nothing Or secondRange Is Nothing Then
                Exit Sub
            End If
            Call O3SHHRUdT5G(firstRange, keyColumn, cpCols)
            Call IfXHHiM3fWG(secondRange, keyColumn, cpCols)
        End Sub

        Private Sub O3SHHRUdT5G(sourceRange As Excel.Range, keyColumn As Integer, cpCols As List(Of Integer))
            On Error Resume Next
            If sourceRange Is Nothing Then Exit Sub
            Call Py8HHbxkZvg.Clear()
            Dim uu As New Component.UnUseExcelDatar
            Call uu.ReadRange(sourceRange)
            Dim defaultText As String = Nq24gwLG8nXaoprOmf.CH7Xjc1qjUGAhTTkXY.Htx4OHNJda9()
            Dim va As String
            Dim pq As String
            For i As Long = 1 To uu.rows Step 1
                Dim rowItem As New ComparedRow
                ' A null key becomes "" so the string comparisons never see Nothing.
                rowItem.Key = uu.data(i, keyColumn)
                If rowItem.Key Is Nothing Then
                    rowItem.Key = ""
                End If
                pq = ""
                For Each rangeIndex In cpCols
                    va = uu.data(i, rangeIndex)
                    If va Is Nothing Then
                        ' An empty comparison cell is given the default text, so two empty cells
                        ' compare equal.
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
                ' Index i in the read data must line up with row i of sourceRange for this address
                ' to point at the right row.
                rowItem.Address = sourceRange.Rows(i).Address
                Py8HHbxkZvg.Add(rowItem)
            Next
        End Sub
        Private Sub IfXHHiM3fWG(sourceRange As Excel.Range, keyColumn As Integer, cpCols As List(Of Integer))
            On Error Resume Next
            If sourceRange Is Nothing Then Exit Sub
            Call eo7HHQdRLuw.Clear()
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
                eo7HHQdRLuw.Add(rowItem)
            Next
        End Sub
        ''' <summary>
        ''' Call only after xTAHHT4SBXR has filled both row lists. Results are appended to the
        ''' public lists, which are never cleared here, and every first-range row is compared with
        ''' every second-range row.
        ''' </summary>
        Public Sub e3rHHxTcDeH()
            On Error Resume Next
            For Each item In Py8HHbxkZvg
                Dim HasTheSecKey As Boolean = False
                For Each item2 In eo7HHQdRLuw
                    ' Option Compare Text makes this key test case-insensitive. Empty key cells
                    ' were stored as "", so they match each other across the ranges.
                    If item.Key = item2.Key Then
                        HasTheSecKey = True
                        If item.Content = item2.Content Then
                            ' s5WHHpXVGp6 and asWHHqx71Dc grow together, so the same index in each
                            ' holds one matched pair. uXoHHh2Klqu and WBYHHFgBf51 pair the same
                            ' way.
                            Call s5WHHpXVGp6.Add(item)
                            Call asWHHqx71Dc.Add(item2)
                        Else
                            Call uXoHHh2Klqu.Add(item)
                            Call WBYHHFgBf51.Add(item2)
                        End If
                    End If
                Next
                If HasTheSecKey = False Then
                    Call UjDHHdurx8j.Add(item)
                End If
            Next
            For Each item In eo7HHQdRLuw
                Dim HasTheFirstKey As Boolean = False
                For Each item2 In Py8HHbxkZvg
                    ' Only whether the key exists matters here, so the search stops at the first
                    ' hit.
                    If item.Key = item2.Key Then
                        HasTheFirstKey = True
                        Exit For
                    End If
                Next
                If HasTheFirstKey = False Then
                    Call vmSHHZbk8Hr.Add(item)
                End If
            Next
        End Sub

    End Class


End Class
End Namespace
