' Removes repeated values from a chosen Excel worksheet range, and collects the settings for a
' column-based duplicate removal on a second range. Button1_Click trims the selection to the
' sheet's used area and backs it up. Delete_Note then reads it into a 1-based array, blanks cells
' by keep mode and count option, and writes the array back either cell-for-cell or packed by
' WriteRangeArray. The count-interval option is handled by DeleteByCount. The combo, panel and
' checklist handlers keep the options consistent, and Button4_Click passes checked column
' positions and two flags to DupFinder_RmCol.
Imports System.Text
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Namespace VelnoMex
Partial Public Class SameDel_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' Runs the removal on the first range: validate, trim, derive the keep mode, back up, process,
    ''' confirm, then close the form; any exception is only logged and the form stays open.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            Dim Rng As Excel.Range = Textbox_rng1.GetRange
            If IsNothing(Rng) Then
                CommHelper.MSGTT(Language.Getstring(Language.GetString_En.CompSearch_SelectRng_Msg), MsgBoxStyle.OkOnly, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
                Exit Sub
            End If
            '区域原来的行列
            Rng = xlApp.Intersect(Rng.Worksheet.UsedRange,
                                    Rng,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing)


            ' Intersect returns Nothing when the selection lies wholly outside the used range, for
            ' example a block of empty rows below the data, and only that case reaches this
            ' message.
            If Rng Is Nothing Then
                CommHelper.MSGTT(Language.Getstring(Language.GetString_En.CompSearch_InvalidRng_Msg), MsgBoxStyle.Information, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
                Exit Sub
            End If

            ' iIndex is the keep mode handed to Delete_Note: 0 runs no first/last pass, 1 keeps
            ' the first copy, 2 keeps the last; a cmbSave index outside 0 to 2 leaves it at 0.
            Dim iIndex As Integer = 0
            If cmbSave.SelectedIndex = 0 Then
                iIndex = 0
            End If
            If cmbSave.SelectedIndex = 1 Then
                iIndex = 1
            End If
            If cmbSave.SelectedIndex = 2 Then
                iIndex = 2
            End If

            ' This runs after iIndex has been read, so it changes the control only, not the iIndex
            ' passed below.
            If cmbCount.SelectedIndex = 1 Then
                cmbSave.SelectedIndex = 0
            End If

            ' Count option 0 turns a save choice of 0 into keep-first, matching
            ' cmbCount_SelectedIndexChanged, which empties item 0 and selects item 1 for that
            ' option.
            If cmbCount.SelectedIndex = 0 Then
                If cmbSave.SelectedIndex = 0 Then
                    iIndex = 1
                End If
            End If
            '备份
            Backup.Backup_Rng(Rng)
            '处理
            Delete_Note(Rng, iIndex)
            'OK
            Backup.Backup_DoOK(Language.GetString(Language.GetString_En.Backup_OK_Remove))
            Me.Close()
        Catch ex As Exception
            Log.Err(ex.ToString & Language.GetString(Language.GetString_En.Log_ErrInfo_Suf) & ex.StackTrace)
        End Try

    End Sub

    ''' <summary>
    ''' Works on an in-memory copy of the range, so the sheet is written only once, at the end.
    ''' </summary>
    Private Sub Delete_Note(r As Excel.Range, iSave As Integer) '保留至少一个 0 - 全部删除    1-保留第一个   2-保留最后一个
        Try
            Dim value2(,) As Object = Nothing : Component.UnUseExcelHelper.ReadRange(r, value2)
            Dim Row As Long = r.Rows.Count
            Dim Col As Long = r.Columns.Count

            Dim DicHadKey As New Dictionary(Of String, Integer)
            Dim ListDelKey As New List(Of String)
            Dim ListKeepKey As New List(Of String)

            ' Values that GetAllKey counts more than once go to ListDelKey, all others to
            ' ListKeepKey; the count passes below test membership in these lists.
            Dim DicCount As Dictionary(Of String, Integer) = GetAllKey(r, value2)
            For Each kvp In DicCount
                If kvp.Value > 1 Then
                    ListDelKey.Add(kvp.Key)
                Else
                    ListKeepKey.Add(kvp.Key)
                End If
            Next

            Dim i As Long
            Dim j As Long
            Dim strKey As String
            ' Scanning from the bottom-right cell backwards meets each value first at its last
            ' row-major position, and every earlier copy is blanked; a row a,b,a,a becomes
            ' "",b,"",a.
            If iSave = 2 Then
                '保留最后一个
                For i = Row To 1 Step -1
                    For j = Col To 1 Step -1
                        ' The implicit conversion turns numbers into their string form, so a
                        ' numeric 1 and a text "1" share one key.
                        strKey = value2(i, j)
                        If strKey Is Nothing Then Continue For '空单元格
                        If Not DicHadKey.ContainsKey(strKey) Then
                            DicHadKey.Add(strKey, 1)
                        Else
                            value2(i, j) = ""
                        End If
                    Next
                Next
            ElseIf iSave = 1 Then
                ' The forward scan keeps the first copy instead: a row a,b,a,a becomes a,b,"","".
                For i = 1 To Row
                    For j = 1 To Col
                        strKey = value2(i, j)
                        If strKey Is Nothing Then Continue For '空单元格
                        If Not DicHadKey.ContainsKey(strKey) Then
                            DicHadKey.Add(strKey, 1)
                        Else
                            value2(i, j) = ""
                        End If
                    Next
                Next
            End If

            ' A second pass on the same array, chosen by the count option; option 0 adds nothing
            ' beyond the keep pass.
            Select Case cmbCount.SelectedIndex
                Case 0
                Case 1
                    For i = 1 To Row
                        For j = 1 To Col
                            strKey = value2(i, j)
                            If strKey Is Nothing Then Continue For '空单元格
                            ' Blanks every value counted only once, leaving just the repeated
                            ' values.
                            If ListKeepKey.Contains(strKey) Then
                                value2(i, j) = ""
                            End If
                        Next
                    Next
                Case 2
                    ' With no keep mode, every copy of a repeated value is blanked; modes 1 and 2
                    ' were already applied by the keep pass above.
                    If iSave = 0 Then
                        For i = 1 To Row
                            For j = 1 To Col
                                strKey = value2(i, j)
                                If strKey Is Nothing Then Continue For '空单元格
                                If ListDelKey.Contains(strKey) Then
                                    value2(i, j) = ""
                                End If
                            Next
                        Next
                    End If
                Case 3 '次数区间
                    ' DeleteByCount rereads the range, so any keep pass done above is discarded
                    ' for this option.
                    value2 = DeleteByCount(DicCount, r, iSave)

            End Select


            Dim Rng = r.Cells(1, 1)
            ' When checked, the range is cleared and the surviving values are packed toward its
            ' top-left cell; otherwise the array, "" cells included, is written back in the same
            ' shape.
            If Me.CheckBox1.Checked Then
                r.ClearContents()
                WriteRangeArray(value2, Row, Col, Rng)
            Else
                Component.UnUseExcelHelper.WriteRange(r, value2, Row, Col)
            End If

        Catch ex As Exception
            Log.Err(ex.ToString & Language.GetString(Language.GetString_En.Log_ErrInfo_Suf) & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Two passes: first collect every value that is not blank or whitespace-only in row-major
    ''' order, then fill the row-by-col block from rng_start in that same order.
    ''' </summary>
    Private Sub WriteRangeArray(input As Object, row As Long, col As Long, rng_start As Excel.Range)
        Try
            '对数组 获取 非空单元格信息
            Dim l_val As New List(Of String)
            Dim m As Long = input.GetUpperBound(0)
            Dim n As Long = input.GetUpperBound(1)
            Dim index As Long = -1
            ' Loops start at 1 to match the 1-based arrays built by Delete_Note and DeleteByCount.
            For i As Long = 1 To m
                For j As Long = 1 To n
                    Dim sTmp As String = input(i, j)
                    If Not String.IsNullOrWhiteSpace(sTmp) Then l_val.Add(sTmp)
                Next
            Next

            For i As Long = 1 To row '行数
                For j As Long = 1 To col '列数
                    '优化不必要的循环
                    index += 1
                    ' Stops once all collected values are placed. For example, a 2x2 array a,"" /
                    ' "",b writes a to the first cell and b to the cell on its right, and leaves
                    ' the second row as ClearContents left it.
                    If index >= l_val.Count Then Exit Sub
                    rng_start.Offset(i - 1, j - 1).Value = l_val(index)
                Next
            Next
        Catch ex As Exception
            Log.Err(ex.ToString & Language.GetString(Language.GetString_En.Log_ErrInfo_Suf) & ex.StackTrace)
        End Try
    End Sub
    ''' <summary>
    ''' Blanks copies only of values whose count in dicAll lies within nudMin..nudMax inclusive,
    ''' using the same keep modes as Delete_Note. With counts a=3, b=2, c=1, interval 2–3 and mode
    ''' 0, every a and b is blanked and c stays.
    ''' </summary>
    Private Function DeleteByCount(dicAll As Dictionary(Of String, Integer), r As Excel.Range, iSave As Integer) As Object

        Dim value2(,) As Object = Nothing
        Try
            Dim DicSave As New Dictionary(Of String, Integer)
            UnUseExcelHelper.ReadRange(r, value2)
            Dim Row As Long = r.Rows.Count
            Dim Col As Long = r.Columns.Count

            Dim Dic As New Dictionary(Of String, Integer)
            Dim iMin As Integer = Convert.ToInt32(nudMin.Value)
            Dim iMax As Integer = Convert.ToInt32(nudMax.Value)

            ' Each key has one count, so it matches at most one k and Dic.Add never sees it twice;
            ' if iMin exceeded iMax the loop would not run and nothing would be blanked.
            For k = iMin To iMax
                For Each kvp In dicAll
                    If kvp.Value = k Then
                        Dic.Add(kvp.Key, k)
                    End If
                Next
            Next

            Dim i, j As Long
            Dim strKey As String
            ' Keep-last within the interval: the reverse scan keeps the first copy met and blanks
            ' the rest, while values outside Dic are left as read.
            If iSave = 2 Then
                '保留最后一个
                For i = Row To 1 Step -1
                    For j = Col To 1 Step -1
                        strKey = value2(i, j)
                        If strKey Is Nothing Then Continue For '空单元格
                        If Dic.ContainsKey(strKey) Then
                            If Not DicSave.ContainsKey(strKey) Then
                                value2(i, j) = strKey
                                DicSave.Add(strKey, 1)
                            Else
                                value2(i, j) = ""
                            End If
                        End If
                    Next
                Next
            End If

            ' Handles modes 0 and 1; for mode 2 neither branch applies, so this pass changes
            ' nothing.
            For i = 1 To Row
                For j = 1 To Col
                    strKey = value2(i, j)
                    If strKey Is Nothing Then Continue For '空单元格
                    If iSave = 0 Then
                        If Dic.ContainsKey(strKey) Then
                            value2(i, j) = ""
                        End If
                    ElseIf iSave = 1 Then
                        '相同的保留
                        If Dic.ContainsKey(strKey) Then
                            If Not DicSave.ContainsKey(strKey) Then
                                value2(i, j) = strKey
                                DicSave.Add(strKey, 1)
                            Else
                                value2(i, j) = ""
                            End If
                        End If
                    End If
                Next
            Next
        Catch ex As Exception
            Log.Err(ex.ToString & Language.GetString(Language.GetString_En.Log_ErrInfo_Suf) & ex.StackTrace)
        End Try
        ' The array is returned even after a logged exception, and Delete_Note writes back
        ' whatever it holds.
        Return value2
    End Function

    ''' <summary>
    ''' Keeps the interval valid by pulling nudMin down to nudMax; that assignment raises this event
    ''' again, but the condition is then false, so it stops.
    ''' </summary>
    Private Sub nudMin_ValueChanged(sender As Object, e As EventArgs) Handles nudMin.ValueChanged
        If nudMin.Value > nudMax.Value Then
            CommHelper.MSGTT(Language.Getstring(Language.GetString_En.CompSearch_ValueErr_Msg), MsgBoxStyle.OkOnly, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
            nudMin.Value = nudMax.Value
        End If
    End Sub

    ''' <summary>
    ''' Every change resets cmbSave and selects its first item. Option 3 then shows the interval
    ''' panel. Option 0 empties item 0's text and selects item 1, so delete-all is not offered;
    ''' other options restore that text. Option 1 also hides the keep panel.
    ''' </summary>
    Private Sub cmbCount_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCount.SelectedIndexChanged
        Reset_cmbSave()
        PanelCount.Visible = False
        cmbSave.SelectedIndex = 0
        If cmbCount.SelectedIndex = 3 Then
            PanelCount.Visible = True
        End If

        If cmbCount.SelectedIndex = 0 Then
            cmbSave.Items(0) = ""
            cmbSave.SelectedIndex = 1
        Else
            cmbSave.Items(0) = Language.GetString(Language.GetString_En.SameDel_Form_DelAll)
        End If

        If cmbCount.SelectedIndex = 1 Then
            PanelSave.Visible = False
        Else
            PanelSave.Visible = True
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Textbox_rng2_RangeChanged(sender As Object, e As EventArgs) Handles Textbox_rng2.RangeChanged
        SetValue2()
    End Sub

    ''' <summary>
    ''' Rebuilds the column checklist whenever the second range changes. The selection is trimmed to
    ''' the used range and written back into the textbox, then one checked entry per column is
    ''' added, labelled by RangeHelper.GetColName for that column's top cell.
    ''' </summary>
    Private Sub SetValue2()
        Try
            CheckedListBox1.Items.Clear()

            Dim Rng As Excel.Range = Textbox_rng2.GetRange
            If IsNothing(Rng) Then
                Exit Sub
            End If
            '区域原来的行列
            Rng = xlApp.Intersect(Rng.Worksheet.UsedRange,
                                    Rng,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing, Type.Missing,
                                    Type.Missing)

            ' A selection outside the used range leaves the checklist empty, with no message.
            If Rng Is Nothing Then
                Exit Sub
            End If
            Textbox_rng2.SetRange(Rng)

            For Each RngCol As Excel.Range In Rng.Columns
                CheckedListBox1.Items.Add(RangeHelper.GetColName(RngCol.Cells(1, 1)), True)
            Next
        Catch ex As Exception
            Log.Err(ex.ToString & Language.GetString(Language.GetString_En.Log_ErrInfo_Suf) & ex.StackTrace)
        End Try
    End Sub

#Region "右键全选，全不选"
    '右键全选
    Private Sub 全部选中ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全部选中ToolStripMenuItem.Click
        ' On Error Resume Next lets the loop carry on past any item that fails to change.
        On Error Resume Next
        If CheckedListBox1.Items.Count < 1 Then Exit Sub
        For w = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(w, True)
        Next
    End Sub
    '右键全不选
    Private Sub 全部不选中ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全部不选中ToolStripMenuItem.Click
        On Error Resume Next
        If CheckedListBox1.Items.Count < 1 Then Exit Sub
        For w = 0 To CheckedListBox1.Items.Count - 1
            CheckedListBox1.SetItemChecked(w, False)
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Validates the second range and checklist, turns checked entries into column positions,
    ''' derives the keep mode much as Button1_Click does, and passes everything to DupFinder_RmCol.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Try
            Dim Rng As Excel.Range = Textbox_rng2.GetRange
            If IsNothing(Rng) Then
                CommHelper.MSGTT(Language.Getstring(Language.GetString_En.CompSearch_SelectRng_Msg), MsgBoxStyle.OkOnly, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
                Exit Sub
            End If

            ' Fewer than two entries is rejected, so the range must span at least two columns even
            ' if only one is checked.
            If Not CheckedListBox1.Items.Count > 1 Then
                CommHelper.MSGTT(Language.Getstring(Language.GetString_En.ColDelete_CheckValid_Msg), MsgBoxStyle.OkOnly, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
                Exit Sub
            End If

            Dim cols As New List(Of Integer)
            For i As Integer = 0 To CheckedListBox1.Items.Count - 1
                If CheckedListBox1.GetItemChecked(i) = True Then
                    ' i + 1 turns the 0-based list index into a 1-based column position: checking
                    ' the first and third entries of a three-column range gives {1, 3}.
                    cols.Add(i + 1)
                End If
            Next

            If cols.Count = 0 Then
                CommHelper.MSGTT(Language.Getstring(Language.GetString_En.ColDelete_Checked_Msg), MsgBoxStyle.OkOnly, Language.GetString(Language.GetString_En.Tooltip_Remind_CN))
                Exit Sub
            End If

            Dim iSave As Integer = 0
            If cmbSave2.SelectedIndex = 0 Then
                iSave = 0
            End If
            If cmbSave2.SelectedIndex = 1 Then
                iSave = 1
            End If
            If cmbSave2.SelectedIndex = 2 Then
                iSave = 2
            End If

            ' Unlike Button1_Click, count option 1 sets the keep mode itself to 0 here.
            If cmbCount2.SelectedIndex = 1 Then
                iSave = 0
            End If

            ' Count option 0 with save choice 0 becomes keep-first, as in Button1_Click.
            If cmbCount2.SelectedIndex = 0 Then
                If cmbSave2.SelectedIndex = 0 Then
                    iSave = 1
                End If
            End If

            Dim bCase As Boolean = CheckBox5.Checked
            Dim bSpace As Boolean = CheckBox2.Checked


            '处理
            DupFinder_RmCol(Rng, iSave, cols, bCase, bSpace)

            Me.Close()
        Catch ex As Exception
            Log.Err(ex.ToString & Language.GetString(Language.GetString_En.Log_ErrInfo_Suf) & ex.StackTrace)
        End Try
    End Sub


End Class
End Namespace
