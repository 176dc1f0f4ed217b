' Renumbers the rows of an advanced sheet directory after sheets are removed, then reformats the
' directory. DeleteSheetThenChangeIndex writes an index into the column to the right of the
' directory names. Sheets that are kept get their position in the list, and all other rows are
' numbered after them. MakeAdvDirItemFormat then uses those indices to reposition rows through
' SortARangeByIndex, restores missing hyperlinks, optionally deletes unlinked rows, and finally
' drops the index column. Every step acts on the active sheet of the active workbook, and
' exceptions are logged rather than rethrown.
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Excel
Imports Excel = Microsoft.Office.Interop.Excel
Imports WizardBase
Imports VelnoMex.Utils
Imports VelnoMex.Constant

Namespace VelnoMex
Partial Public Class AdvDirectory_Form
    Inherits VelnoMex.Component.MyForm

    ''' <summary>
    ''' 删除sheets后要修改序号
    ''' </summary>
    Private Sub DeleteSheetThenChangeIndex(dirRange As Microsoft.Office.Interop.Excel.Range,
                                           updateWsList As List(Of String))
        Try
            dirRange = dirRange.Resize(, 2)
            Dim newindex As Integer = 0
            ' Kept sheets take indices 1 to Count from their list position, so stale and newly
            ' inserted rows are numbered from Count+1 upward in their current order. For example,
            ' with 3 sheets kept, the first stale row gets 4 and the next gets 5.
            newindex = updateWsList.Count + 1
            Dim start_pos As Integer
            For i = 1 To dirRange.Rows.Count
                Dim cell1 As Excel.Range = dirRange(i, 1) ' 序号位置
                Dim cell2 As Excel.Range = dirRange(i, 2) '超链接位置
                Dim temp As String = Nothing
                ' A linked cell is identified by its hyperlink ScreenTip rather than by its
                ' displayed value.
                If cell1.Hyperlinks.Count > 0 Then
                    temp = cell1.Hyperlinks(1).ScreenTip
                Else
                    temp = cell1.Value
                End If
                ' 插入空行
                If cell1.Value Is Nothing Then
                    '说明是新插入的行
                    cell2.Value = newindex
                    newindex += 1
                Else

                    If Not updateWsList.Contains(temp) Then
                        '需要删除的行
                        cell1.Hyperlinks.Delete()
                        cell2.Value = newindex
                        newindex += 1
                    Else
                        ' 未删除更新序号
                        cell2.Value = updateWsList.IndexOf(temp) + 1
                    End If
                End If

            Next

            start_pos = dirRange.Rows.Count
            MakeAdvDirItemFormat(dirRange, updateWsList)
            Return
        Catch ex As Exception
            Log.Err(ex.Message & GetResString("vbCrLfStackTrace") & ex.StackTrace)
        End Try
    End Sub

    '生成高级目录后续格式
    Private Sub MakeAdvDirItemFormat(dirRange As Excel.Range,
                                         updateWsList As List(Of String))
        Try
            Dim ws As Excel.Worksheet = GLB.xlApp.ActiveWorkbook.ActiveSheet
            Dim row0 = dirRange.Row
            Dim sar = New SingleAreaDatar
            Dim endcol = dirRange.Column + 1
            Dim endrow = dirRange.Rows.Count
            dirRange = dirRange.Resize()
            For r = 1 To endrow
                Dim cell2 As Range = dirRange(r, 2)
                Dim row As Range = ws.Rows(cell2.Row)
                ' Index n is passed as target row row0+n-1, so index 1 maps to the first row of
                ' the directory.
                FFAppBase.Utils.UtilBaseMethods.SetRowBorder(row, cell2.Value + row0 - 1)
            Next
            ' False means the indices could not be brought into ascending order within the time
            ' limit, or that an error occurred.
            If Not SortARangeByIndex(dirRange, endrow, ws) Then
                CommHelper.MSGTT(GetResString("ProMsg1410"))
            End If
            sar.Read(dirRange, False)

            For r = 1 To endrow
                Dim cell1 As Excel.Range = dirRange(r, 1)
                ' Rows for listed sheets that still lack a hyperlink get one with an empty address
                ' and a screen tip built from the sheet name between two resource strings.
                If cell1.Hyperlinks.Count = 0 And
                   updateWsList.Contains(cell1.Value) Then
                    Dim wsname As String = cell1.Value
                    ws.Hyperlinks.Add(cell1, "",
                                      $"{GetResString("ProMsg1411")}{wsname}{GetResString("ProMsg1412")}",
                                      wsname)
                End If
            Next
            If cbDelInvaild.Checked = True Then

                dirRange = dirRange.Resize(endrow, 1)
                sar.Read(dirRange, False)
                ' Deleting from the bottom up keeps the row positions of rows not yet visited
                ' unchanged.
                For r = endrow To 1 Step -1

                    Dim cell1 As Excel.Range = dirRange(r, 1)
                    If cell1.Hyperlinks.Count = 0 Then
                        ws.Rows(cell1.Row).Delete()
                    End If

                Next
            End If
            ' The helper index column is removed only after the ordering and link steps have used
            ' it.
            ws.Columns(endcol).Delete()
        Catch ex As Exception
            Log.Err(ex.Message & GetResString("vbCrLfStackTrace") & ex.StackTrace)
        End Try
    End Sub

    '按序号排列
    Private Function SortARangeByIndex(dirRange As Microsoft.Office.Interop.Excel.Range,
                             endrow As Integer,
                             ws As Microsoft.Office.Interop.Excel.Worksheet) As Boolean

        Try
            Dim row0 = dirRange.Row
            Dim list = New List(Of Integer)
            For i As Integer = 1 To endrow

                list.Add(dirRange(i, 2).Value)

            Next
            ' Fewer than two indices are already ordered, so the loop is skipped. Otherwise
            ' changed stays False until a full pass finds no inversion.
            Dim changed As Boolean = (list.Count < 2)
            Dim sw = New Stopwatch
            sw.Start()
            While Not changed
                For i As Integer = 0 To list.Count - 2
                    changed = True
                    ' Each pass stops at the first inverted pair, reapplies the per-row
                    ' SetRowBorder pass, rereads the indices and starts over. changed ends True
                    ' only when no adjacent pair is inverted.
                    If list(i) > list(i + 1) Then
                        changed = False
                        For r = 1 To endrow
                            Dim cell2 As Range = dirRange(r, 2)
                            Dim row As Range = ws.Rows(cell2.Row)
                            FFAppBase.Utils.UtilBaseMethods.SetRowBorder(row, cell2.Value + row0 - 1)
                        Next
                        list.Clear()
                        For i1 As Integer = 1 To endrow
                            '更新序号
                            list.Add(dirRange(i1, 2).Value)
                        Next
                        Exit For
                    End If
                Next
                ' The 15-second cap ends the loop if the indices never settle, and changed is then
                ' returned as False.
                If sw.ElapsedMilliseconds > 15000 Then
                    Exit While
                End If
            End While
            sw.Stop()
            Return changed
        Catch ex As Exception
            Log.Err(ex.Message & GetResString("vbCrLfStackTrace") & ex.StackTrace)
        End Try
        Return False
    End Function

    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Switching tabs refreshes the content of the newly selected tab.
        RefreshTabContent()
    End Sub

End Class
End Namespace
