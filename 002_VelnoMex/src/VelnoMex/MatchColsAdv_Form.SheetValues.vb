' Fills checked list boxes with the values found in one row across every worksheet picked in a
' sheet-selection text box, refreshing whenever a row-number control changes. GetWorksheetValues
' groups the row's values by absolute column and lists one entry per column, while
' GetUniqueRowValuesAndAddToCheckedListBox merges every column into one flat set of distinct
' values. Both batch list boxes read their sheets from txtBatchSheets, each with its own row
' number.
Imports System.Text
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class MatchColsAdv_Form
    Inherits VelnoMex.Component.MyForm

    Private Sub nbCurWs1_ValueChanged(sender As Object, e As EventArgs) Handles nbCurWs1.ValueChanged
        GetWorksheetValues(txtCurSheets, ckLstCur1, Convert.ToInt32(nbCurWs1.Value))
    End Sub

    Private Sub nbDataSrc2_ValueChanged(sender As Object, e As EventArgs) Handles nbDataSrc2.ValueChanged
        GetUniqueRowValuesAndAddToCheckedListBox(txtBatchSheets, ckLstBatchSrc, Convert.ToInt32(nbDataSrc2.Value))
    End Sub

    Private Sub nbCurWs2_ValueChanged(sender As Object, e As EventArgs) Handles nbCurWs2.ValueChanged
        GetUniqueRowValuesAndAddToCheckedListBox(txtBatchSheets, ckLstBatchCur, Convert.ToInt32(nbCurWs2.Value))
    End Sub

    Private Sub GetWorksheetValues(TextBox_Sheets As Component.TextBox_Sheets, checkedListBox As CheckedListBox, rowIndex As Integer)
        ' The row number counts from the top of each sheet's used range, not from sheet row 1, so
        ' 0 is raised to the first used row.
        If rowIndex = 0 Then
            rowIndex = 1
        End If

        checkedListBox.Items.Clear()

        ' 获取选中的所有工作表
        Dim selectedSheets = TextBox_Sheets.GetSelectedAllWorkSheets()
        ' key是列号，value是该列单元格值的Hash集合
        Dim allColsDatas As Dictionary(Of Integer, HashSet(Of Object)) = New Dictionary(Of Integer, HashSet(Of Object))

        ' 遍历所有选中的工作表
        For Each ws As Excel.Worksheet In selectedSheets
            Dim usedRange As Excel.Range = ws.UsedRange

            ' This holds the column offset of the used range rather than a row: a range starting
            ' at column C gives 2, so ic = 1 maps to absolute column 3.
            Dim headerRow As Integer = CInt(usedRange.Column) - 1

            Dim RowRange As Excel.Range =
                ws.Range(usedRange.Cells(rowIndex, 1), usedRange.Cells(rowIndex, usedRange.Columns.Count))

            Dim adr As Component.SingleAreaDatar = New Component.SingleAreaDatar
            adr.Read(RowRange, False)
            Dim values As Object(,) = adr.data

            For ic As Integer = 1 To UBound(values, 2)
                If Not allColsDatas.ContainsKey(headerRow + ic) Then
                    allColsDatas.Add(headerRow + ic, New HashSet(Of Object))
                End If
                ' Each column's set removes duplicates across sheets, so the same value in column
                ' C on two sheets is listed once; empty cells add Nothing, which is skipped below.
                allColsDatas(headerRow + ic).Add(values(1, ic))
            Next
        Next
        For Each colid In allColsDatas.Keys
            Dim sb As New StringBuilder
            sb.Append($"列（{Component.RangeHelper.IntToLetter(colid)}）：")
            For Each value In allColsDatas(colid)
                If value IsNot Nothing Then
                    sb.Append(value.ToString() + ",")
                End If
            Next
            ' This drops the trailing comma; if every value was Nothing, the closing colon is
            ' removed instead.
            sb.Remove(sb.Length - 1, 1)
            checkedListBox.Items.Add(sb.ToString)
        Next
    End Sub

    ''' <summary>
    ''' 将所有选中工作表指定行的值去重后转为字符串添加到 checkedListBox 中
    ''' </summary>
    Private Sub GetUniqueRowValuesAndAddToCheckedListBox(TextBox_Sheets As Component.TextBox_Sheets, checkedListBox As CheckedListBox, rowIndex As Integer)
        ' 清空 checkedListBox 的已有项
        checkedListBox.Items.Clear()
        ' 获取选中的所有工作表
        Dim selectedSheets = TextBox_Sheets.GetSelectedAllWorkSheets()


        ' 用于存储去重后的值
        Dim allValues As New HashSet(Of Object)

        ' 遍历所有选中的工作表
        For Each ws As Excel.Worksheet In selectedSheets
            Dim usedRange As Excel.Range = ws.UsedRange

            Dim RowRange As Excel.Range =
                ws.Range(usedRange.Cells(rowIndex, 1), usedRange.Cells(rowIndex, usedRange.Columns.Count))

            Dim adr As Component.SingleAreaDatar = New Component.SingleAreaDatar
            adr.Read(RowRange, False)
            Dim values As Object(,) = adr.data

            For i As Integer = 1 To UBound(values, 2)
                ' Objects are compared by their own equality, so the number 1 and the text "1"
                ' both stay.
                allValues.Add(values(1, i))
            Next

        Next
        ' 将去重后的值添加到 checkedListBox 中
        For Each value In allValues
            If value IsNot Nothing Then
                checkedListBox.Items.Add(value.ToString())
            End If
        Next
    End Sub

End Class
End Namespace
