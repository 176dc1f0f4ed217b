' Drives the option controls of the advanced column-matching form. Checking items in ckLstSrc and
' ckLstCur writes them into columns 1 and 2 of dgvPre, whose column 0 holds a toggle button.
' Unchecking, or the delete menu items, clears cells and drops rows left empty in both columns, so
' the grid and the two lists are kept in step as shared state. Mode combo boxes show help text for
' the chosen mode, and each multi-result check box and its link check box switch each other off.
' The two set buttons open MatchSet_Form, seed it from the sheet pickers and the last stored
' settings, and keep its result in the _One or _Much fields, which a later sheet or row-number
' change discards.
Option Compare Text
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class MatchColsAdv_Form
    Inherits Component.MyForm

    ''' <summary>
    ''' _One holds the single-match settings and _Much the batch ones. Each pair is the SetCor value
    ''' and the list taken from the last OK in MatchSet_Form. Each entry holds the mode category at (0),
    ''' a JSON list of key columns at (1) and a JSON list of result columns at (2).
    ''' </summary>
    Dim sSetCor_One As String = ""
    ''' <summary>
    ''' Replaced whole on each OK in btnSet_Click, never merged, and emptied by SingleMatch; its
    ''' Count is what lblSetNum shows.
    ''' </summary>
    Dim lstSelSrc_One As New List(Of Object())
    Dim sSetCor_Much As String = ""
    ''' <summary>
    ''' Replaced whole on each OK in btnBatchSet_Click and emptied by BatchMatch; its Count is what
    ''' lblBatchNum shows.
    ''' </summary>
    Dim lstSelSrc_Much As New List(Of Object())

    Private Sub cmbMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMode.SelectedIndexChanged

        ScreenFresh()
    End Sub

    ''' <summary>
    ''' Tests the combo text for each mode key in turn, and the first key found picks the help text.
    ''' If no key occurs in the text, the label keeps whatever it showed before. String.IndexOf is
    ''' not affected by Option Compare Text.
    ''' </summary>
    Private Sub ScreenFresh()
        Dim cmbtext As String = cmbMode.Text

        If cmbtext.IndexOf(Info.RegexPro.JingQueReg) >= 0 Then
            lblModeTip.Text = Info.HelpText.JingQueHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.MoHuFirReg) >= 0 Then
            lblModeTip.Text = Info.HelpText.MoHuFirHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.MoHuSecReg) >= 0 Then
            lblModeTip.Text = Info.HelpText.MoHuSecHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.HangHuaReg) >= 0 Then
            lblModeTip.Text = Info.HelpText.HangHuaHelp

        End If
    End Sub
    Private Sub ckMulRlt_CheckedChanged(sender As Object, e As EventArgs) Handles ckMulRlt.CheckedChanged
        CkMulRltChanged()
    End Sub
    ''' <summary>
    ''' Strips any newline before appending one, so checking again never stacks newlines. The text
    ''' ends with exactly one newline while checked and with none once unchecked.
    ''' </summary>
    Private Sub CkMulRltChanged()

        If ckMulRlt.Checked = True Then
            cmbMulDir.Visible = True

            ckMulRlt.Text = ckMulRlt.Text.Replace(Info.ExText.NewLine, "") & Info.ExText.NewLine
        Else
            cmbMulDir.Visible = False
            ckMulRlt.Text = ckMulRlt.Text.Replace(Info.ExText.NewLine, "")
        End If
    End Sub

    '按结果集中内容
    Private Sub CheckListBoxCheckValue(ByVal chklst As CheckedListBox, ByVal lst As List(Of String))
        ' Checks each item whose display text is in lst and unchecks every other one.
        ' List.Contains uses ordinary string equality, so it stays case-sensitive despite Option
        ' Compare Text. Changing a check state can raise ItemCheck, which routes through
        ' ckLstSrc_ItemCheck or ckLstCur_ItemCheck below.
        Try

            For i = 0 To chklst.Items.Count - 1
                Dim txt As String = chklst.GetItemText(chklst.Items.Item(i))

                If lst.Contains(txt) Then
                    chklst.SetItemChecked(i, True)

                Else
                    chklst.SetItemChecked(i, False)

                End If
            Next

        Catch ex As Exception
            Log.Err(Info.ErrInfo.ErrHead & ex.ToString)
        End Try
    End Sub

    Private Sub tsDelSelectMenuItem_Click(sender As Object, e As EventArgs) Handles tsDelSelectMenuItem.Click
        ' Column 0 holds the button, so only cells in the data columns are blanked.
        If dgvPre.SelectedCells.Count <= 0 Then Exit Sub

        For Each cell As DataGridViewCell In dgvPre.SelectedCells
            If cell.ColumnIndex <> 0 Then
                cell.Value = ""
            End If
        Next

        Dim lst1 As New List(Of String)
        Dim lst2 As New List(Of String)
        ' Collects what is left in column 1 (source) and column 2 (current) so the two lists can
        ' be re-synced to the grid.
        For Each row As DataGridViewRow In dgvPre.Rows
            Dim cont1 As String = row.Cells(1).Value
            Dim cont2 As String = row.Cells(2).Value

            If String.IsNullOrEmpty(cont1) = False Then lst1.Add(cont1)
            If String.IsNullOrEmpty(cont2) = False Then lst2.Add(cont2)
        Next


        ' An item whose value still sits in the grid hits the duplicate check and changes nothing.
        ' An item whose last cell was blanked goes through CheckedListBoxCancel when unchecked.
        CheckListBoxCheckValue(ckLstSrc, lst1)
        CheckListBoxCheckValue(ckLstCur, lst2)


        ' Walks from the bottom so that RemoveAt does not shift rows still to be visited.
        For k As Integer = dgvPre.Rows.Count - 1 To 0 Step -1
            Dim cont1 As String = dgvPre.Rows(k).Cells(1).Value
            Dim cont2 As String = dgvPre.Rows(k).Cells(2).Value

            If String.IsNullOrEmpty(cont1) = True AndAlso String.IsNullOrEmpty(cont2) = True Then
                dgvPre.Rows.RemoveAt(k)
            End If
        Next

    End Sub

    Private Sub tsDelAllMenuItem_Click(sender As Object, e As EventArgs) Handles tsDelAllMenuItem.Click
        ' The grid is emptied before the lists are unchecked, so the Unchecked path in the
        ' ItemCheck handlers finds no cells left to clear.
        dgvPre.Rows.Clear()

        Utils.ControlHelper.CheckedListBoxHelper.SelectAll(ckLstCur, False)
        Utils.ControlHelper.CheckedListBoxHelper.SelectAll(ckLstSrc, False)
    End Sub

    Private Sub ckLstCur_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ckLstCur.ItemCheck
        Try
            ' ItemCheck fires before the list changes state, so e.NewValue is the state being
            ' applied. The item is read as a String.
            Dim cont As String = ckLstCur.Items(e.Index)
            Dim cIndex As Integer = 2

            If e.NewValue = CheckState.Checked Then
                '可能会重复单击  CheckState.Checked事件
                If CheckedListBoxExists(cIndex, cont) Then Exit Sub

                '找空位
                Dim blankRow As Integer = BlankRowPosition(cIndex)
                ' Example: column 1 holds A, B, C in rows 0 to 2 and column 2 holds only X in row
                ' 0. Checking Y makes BlankRowPosition(2) return 1, so Y lands in row 1 next to B
                ' instead of in a new row.
                If blankRow >= 0 Then
                    dgvPre.Rows(blankRow).Cells(cIndex).Value = cont

                Else
                    '在 dgvPre末尾空行插入表格设置
                    Dim curIndex As Integer = dgvPre.Rows.Add()
                    dgvPre.Rows(curIndex).Cells(0).Value = Info.ImgText.RightBtn
                    dgvPre.Rows(curIndex).Cells(0).Tag = Info.RegexPro.DaoRuKey
                    dgvPre.Rows(curIndex).Cells(cIndex).Value = cont
                End If
            ElseIf e.NewValue = CheckState.Unchecked Then
                CheckedListBoxCancel(cIndex, cont)
            End If

        Catch ex As Exception
            Log.Err(String.Format(Info.ErrInfo.ItemCheck, Name, ex))
        End Try
    End Sub

    Private Sub ckLstSrc_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ckLstSrc.ItemCheck
        Try
            Dim cont As String = ckLstSrc.Items(e.Index)

            ' Same flow as ckLstCur_ItemCheck, but source items go to column 1.
            Dim cIndex As Integer = 1

            If e.NewValue = CheckState.Checked Then
                '可能会重复单击  CheckState.Checked事件
                If CheckedListBoxExists(cIndex, cont) Then Exit Sub

                '找空位
                Dim blankRow As Integer = BlankRowPosition(cIndex)
                If blankRow >= 0 Then
                    dgvPre.Rows(blankRow).Cells(cIndex).Value = cont

                Else
                    '在 dgvPre末尾空行插入表格设置
                    Dim curIndex As Integer = dgvPre.Rows.Add()
                    dgvPre.Rows(curIndex).Cells(0).Value = Info.ImgText.RightBtn
                    dgvPre.Rows(curIndex).Cells(0).Tag = Info.RegexPro.DaoRuKey
                    dgvPre.Rows(curIndex).Cells(cIndex).Value = cont
                End If

            ElseIf e.NewValue = CheckState.Unchecked Then
                CheckedListBoxCancel(cIndex, cont)
            End If

        Catch ex As Exception
            Log.Err(Info.ErrInfo.ItemCheck & ex.ToString)
        End Try
    End Sub

    Private Sub dgvPre_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvPre.CellClick
        Try
            '导如按钮
            If e.ColumnIndex <> 0 Then Exit Sub
            Dim rowIndex As Integer = e.RowIndex
            ' The Tag, not the image, decides the state. A header click gives RowIndex -1, and a
            ' missing Tag fails on ToString; both exceptions end in the Catch. Select Case
            ' compares as text under Option Compare Text.
            Dim cont As String = dgvPre.Rows(rowIndex).Cells(0).Tag.ToString

            ' Flips between the RightBtn/DaoRuKey and LeftBtn/CeXiaoKey pairs; any other tag value
            ' leaves the cell untouched.
            Select Case cont
                Case Info.RegexPro.CeXiaoKey
                    dgvPre.Rows(rowIndex).Cells(0).Value = Info.ImgText.RightBtn
                    dgvPre.Rows(rowIndex).Cells(0).Tag = Info.RegexPro.DaoRuKey

                Case Info.RegexPro.DaoRuKey
                    dgvPre.Rows(rowIndex).Cells(0).Value = Info.ImgText.LeftBtn
                    dgvPre.Rows(rowIndex).Cells(0).Tag = Info.RegexPro.CeXiaoKey
            End Select
        Catch ex As Exception
            Log.Err(Info.ErrInfo.CellClick & ex.ToString)
        End Try
    End Sub


    '找空位，找不到返回-1
    Private Function BlankRowPosition(ByVal cIndex As Integer) As Integer
        ' Scans upward and keeps moving the index while the column cell is blank, stopping at the
        ' first filled cell. The result is the top of the trailing run of blanks. It is -1 when
        ' the last row is filled or there are no rows, and blanks above a filled cell are never
        ' reused.
        Dim blankIndex As Integer = -1
        '在dgvPre中这一列的中间的空行，在检查到内容之前，始终取索引最小的那行
        For j = dgvPre.Rows.Count - 1 To 0 Step -1
            If String.IsNullOrEmpty(dgvPre.Rows.Item(j).Cells(cIndex).Value) Then
                blankIndex = j
            Else
                Exit For
            End If
        Next
        Return blankIndex
    End Function


    '根据左右来删除dgv相关的内容
    Private Sub CheckedListBoxCancel(ByVal cIndex As Integer, ByVal cont As String)
        Try
            '没内容
            If dgvPre.Rows.Count <= 0 Then Exit Sub

            '从下往上找
            For i = dgvPre.Rows.Count - 1 To 0 Step -1
                ' Under Option Compare Text this equality ignores case, so "abc" also clears
                ' "ABC".
                If CStr(dgvPre.Rows.Item(i).Cells(cIndex).Value) = cont Then
                    dgvPre.Rows.Item(i).Cells(cIndex).Value = ""
                End If
            Next

            '删掉空行
            For k = dgvPre.Rows.Count - 1 To 0 Step -1
                ' A row is kept while either data column still has a value. Column 0 is ignored.
                If String.IsNullOrEmpty(dgvPre.Rows(k).Cells(1).Value) = True And
                    String.IsNullOrEmpty(dgvPre.Rows(k).Cells(2).Value) = True Then
                    dgvPre.Rows.RemoveAt(k)
                End If
            Next
        Catch ex As Exception
            Trace.WriteLine(ex.ToString)
        End Try
    End Sub

    '检查在dgv中已存在
    Private Function CheckedListBoxExists(ByVal cIndex As Integer, ByVal cont As String) As Boolean
        '没内容
        If dgvPre.Rows.Count <= 0 Then Return False

        '从下往上找
        For i = dgvPre.Rows.Count - 1 To 0 Step -1
            ' Blank cells are skipped. The match below ignores case under Option Compare Text.
            Dim rowValue As String = dgvPre.Rows.Item(i).Cells(cIndex).Value
            If String.IsNullOrEmpty(rowValue) Then Continue For
            If rowValue = cont Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub ComboBoxInit()
        ' Both mode combos get the same items, and both direction combos get the same three
        ' direction items.
        Dim modes() As String = {Info.RegexPro.JingQueReg, Info.RegexPro.MoHuFirReg, Info.RegexPro.MoHuSecItem, Info.RegexPro.HangHuaReg}
        cmbMode1.Items.Clear()
        cmbMode1.Items.AddRange(modes)
        ' Setting SelectedIndex from an empty list to 0 raises SelectedIndexChanged, which fills
        ' the matching help label.
        cmbMode1.SelectedIndex = 0
        cmbMode2.Items.Clear()
        cmbMode2.Items.AddRange(modes)
        cmbMode2.SelectedIndex = 0

        Dim dirs() As String = {Info.RegexPro.MulDirRow, Info.RegexPro.MulDirCol, Info.RegexPro.MulDirCell}
        cmbMulDir1.Items.Clear()
        cmbMulDir1.Items.AddRange(dirs)
        cmbMulDir1.SelectedIndex = 0
        cmbMulDir2.Items.Clear()
        cmbMulDir2.Items.AddRange(dirs)
        cmbMulDir2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same first-match lookup as ScreenFresh, but writes to lblModeTip1.
    ''' </summary>
    Private Sub cmbMode1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMode1.SelectedIndexChanged
        Dim cmbtext As String = cmbMode1.Text

        If cmbtext.IndexOf(Info.RegexPro.JingQueReg) >= 0 Then
            lblModeTip1.Text = Info.HelpText.JingQueHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.MoHuFirReg) >= 0 Then
            lblModeTip1.Text = Info.HelpText.MoHuFirHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.MoHuSecReg) >= 0 Then
            lblModeTip1.Text = Info.HelpText.MoHuSecHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.HangHuaReg) >= 0 Then
            lblModeTip1.Text = Info.HelpText.HangHuaHelp

        End If
    End Sub


    ''' <summary>
    ''' Same lookup again, writing to lblModeTip2.
    ''' </summary>
    Private Sub cmbMode2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMode2.SelectedIndexChanged
        Dim cmbtext As String = cmbMode2.Text

        If cmbtext.IndexOf(Info.RegexPro.JingQueReg) >= 0 Then
            lblModeTip2.Text = Info.HelpText.JingQueHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.MoHuFirReg) >= 0 Then
            lblModeTip2.Text = Info.HelpText.MoHuFirHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.MoHuSecReg) >= 0 Then
            lblModeTip2.Text = Info.HelpText.MoHuSecHelp

        ElseIf cmbtext.IndexOf(Info.RegexPro.HangHuaReg) >= 0 Then
            lblModeTip2.Text = Info.HelpText.HangHuaHelp

        End If
    End Sub

    Private Sub ckMulRlt1_CheckedChanged(sender As Object, e As EventArgs) Handles ckMulRlt1.CheckedChanged
        ' Multi-result and result-link exclude each other. Unchecking ckResultLink1 runs its
        ' handler, which acts only on a check, so the handlers do not loop.
        If ckMulRlt1.Checked = True Then
            '如果存在超链接，影响运行效率
            ckResultLink1.Checked = False

            cmbMulDir1.Visible = True

            ckMulRlt1.Text = ckMulRlt1.Text.Replace(Info.ExText.NewLine, "") & Info.ExText.NewLine
        Else

            cmbMulDir1.Visible = False
            ckMulRlt1.Text = ckMulRlt1.Text.Replace(Info.ExText.NewLine, "")
        End If

    End Sub

    ''' <summary>
    ''' Checking the link sends ckMulRlt1 through its Else branch, which hides cmbMulDir1 and
    ''' removes the newline.
    ''' </summary>
    Private Sub ckResultLink1_CheckedChanged(sender As Object, e As EventArgs) Handles ckResultLink1.CheckedChanged
        '存在超链接，影响运行效率
        If ckResultLink1.Checked = True Then ckMulRlt1.Checked = False

    End Sub

    Private Sub ckMulRlt2_CheckedChanged(sender As Object, e As EventArgs) Handles ckMulRlt2.CheckedChanged
        If ckMulRlt2.Checked = True Then
            '如果存在超链接，影响运行效率
            ckResultLink2.Checked = False

            cmbMulDir2.Visible = True

            ckMulRlt2.Text = ckMulRlt2.Text.Replace(Info.ExText.NewLine, "") & Info.ExText.NewLine
        Else

            cmbMulDir2.Visible = False
            ckMulRlt2.Text = ckMulRlt2.Text.Replace(Info.ExText.NewLine, "")
        End If
    End Sub

    ''' <summary>
    ''' Same exclusion as ckResultLink1_CheckedChanged for the second set of controls.
    ''' </summary>
    Private Sub ckResultLink2_CheckedChanged(sender As Object, e As EventArgs) Handles ckResultLink2.CheckedChanged
        '存在超链接，影响运行效率
        If ckResultLink2.Checked = True Then ckMulRlt2.Checked = False
    End Sub

    Private Sub btnSet_Click(sender As Object, e As EventArgs) Handles btnSet.Click
        Try

            Dim frm As New MatchSet_Form

            '选定工作表数据
            UpdateCheckListBox(txtSrcSheets, frm.CheckedListSrc1, nbDataSrc1.Value)
            UpdateCheckListBox(txtCurSheets, frm.CheckedListCur1, nbCurWs1.Value)

            ' Unique row values are offered only when both row numbers are above zero. Otherwise
            ' the dialog is forced to tab 0 with RadioButton2, and RadioButton1 is hidden.
            If nbDataSrc1.Value > 0 And nbCurWs1.Value > 0 Then
                GetUniqueRowValuesAndAddToCheckedListBox(txtSrcSheets, frm.CheckedListSrc2, nbDataSrc1.Value)
                GetUniqueRowValuesAndAddToCheckedListBox(txtCurSheets, frm.CheckedListCur2, nbCurWs1.Value)
            Else
                frm.TabControl1.SelectedIndex = 0
                frm.RadioButton2.Checked = True
                frm.RadioButton1.Visible = False
            End If

            '根据上次的选择的不同设置不同的图
            If sSetCor_One.Length > 0 Then
                If sSetCor_One = Info.Cor_One Then
                    frm.TabControl1.SelectedIndex = 0
                    frm.RadioButton2.Checked = True
                    frm.SetDgvPre1(lstSelSrc_One)
                    '选择另一个图表设置
                ElseIf sSetCor_One = Info.Cor_Much Then
                    frm.TabControl1.SelectedIndex = 1
                    frm.RadioButton1.Checked = True
                    frm.SetDgvPre2(lstSelSrc_One)

                End If
            End If
            ' Cancel keeps the previous settings. OK replaces both the mode value and the list,
            ' and a mode matching neither constant keeps the old list.
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sSetCor_One = frm.SetCor
                If sSetCor_One = Info.Cor_One Then
                    lstSelSrc_One = frm.GetDgcPre1()
                ElseIf sSetCor_One = Info.Cor_Much Then
                    lstSelSrc_One = frm.GetDgcPre2()
                End If
            End If
            ' Runs whether or not OK was pressed, so the label always shows the count of the
            ' stored list.
            lblSetNum.Text = ResText.FormatArray(Info.Text_MatchInfo2, Info.ExText.JuYouKu, lstSelSrc_One.Count)
        Catch ex As Exception
            Log.Err(String.Format(Info.ErrInfo.ClickInfo, Name, ex))
        End Try
    End Sub

    Private Sub btnBatchSet_Click(sender As Object, e As EventArgs) Handles btnBatchSet.Click

        Try

            Dim frm As New MatchSet_Form

            '选定工作表数据
            UpdateCheckListBox(txtBatchSheets, frm.CheckedListSrc1, nbDataSrc2.Value)
            ' Both sides read the same sheet picker, txtBatchSheets, and differ only in their row
            ' numbers.
            UpdateCheckListBox(txtBatchSheets, frm.CheckedListCur1, nbCurWs2.Value)

            If nbCurWs2.Value > 0 And nbDataSrc2.Value > 0 Then
                GetUniqueRowValuesAndAddToCheckedListBox(txtBatchSheets, frm.CheckedListSrc2, nbDataSrc2.Value)
                GetUniqueRowValuesAndAddToCheckedListBox(txtBatchSheets, frm.CheckedListCur2, nbCurWs2.Value)
            Else
                frm.TabControl1.SelectedIndex = 0
                frm.RadioButton2.Checked = True
                frm.RadioButton1.Visible = False
            End If

            '根据上次的选择的不同设置不同的图
            If sSetCor_Much.Length > 0 Then
                If sSetCor_Much = Info.Cor_One Then
                    frm.TabControl1.SelectedIndex = 0
                    frm.RadioButton2.Checked = True
                    frm.SetDgvPre1(lstSelSrc_Much)
                ElseIf sSetCor_Much = Info.Cor_Much Then
                    frm.TabControl1.SelectedIndex = 1
                    frm.RadioButton1.Checked = True
                    frm.SetDgvPre2(lstSelSrc_Much)

                End If
            End If


            ' Same OK handling as btnSet_Click, but it stores into the _Much fields.
            If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                sSetCor_Much = frm.SetCor
                If sSetCor_Much = Info.Cor_One Then
                    lstSelSrc_Much = frm.GetDgcPre1()
                ElseIf sSetCor_Much = Info.Cor_Much Then
                    lstSelSrc_Much = frm.GetDgcPre2()
                End If
            End If
            lblBatchNum.Text = ResText.FormatArray(Info.Text_MatchInfo2, Info.ExText.JuYouKu, lstSelSrc_Much.Count)
        Catch ex As Exception
            Log.Err(String.Format(Info.ErrInfo.ClickInfo, Name, ex))
        End Try
    End Sub

    Private Sub SingleMatch(ByVal cBox As TextBox_Sheets, ByVal lst As CheckedListBox, ByVal num As Integer)

        ' Refreshes the list for the changed sheet or row number, then drops the settings that
        ' btnSet_Click would otherwise restore, and blanks their count.
        UpdateCheckListBox(cBox, lst, num)

        lblSetNum.Text = Info.ExText.Empty
        sSetCor_One = String.Empty
        lstSelSrc_One.Clear()
    End Sub
    Private Sub BatchMatch(ByVal cBox As TextBox_Sheets, ByVal lst As CheckedListBox, ByVal num As Integer)
        UpdateCheckListBox(cBox, lst, num)

        lblBatchNum.Text = Info.ExText.Empty
        sSetCor_Much = String.Empty
        lstSelSrc_Much.Clear()
    End Sub

    Private Sub txtSrcSheets_SheetselectedChanged(sender As Object, e As EventArgs) Handles txtSrcSheets.SheetselectedChanged
        ' A change on either the source or the current side resets the same _One settings.
        SingleMatch(txtSrcSheets, ckLstSrc1, nbDataSrc1.Value)
    End Sub

    Private Sub nbDataSrc1_ValueChanged(sender As Object, e As EventArgs) Handles nbDataSrc1.ValueChanged
        SingleMatch(txtSrcSheets, ckLstSrc1, nbDataSrc1.Value)
    End Sub

    Private Sub txtCurSheets_SheetselectedChanged(sender As Object, e As EventArgs) Handles txtCurSheets.SheetselectedChanged
        SingleMatch(txtCurSheets, ckLstCur1, nbCurWs1.Value)
    End Sub

    Private Sub txtBatchSheets_SheetselectedChanged(sender As Object, e As EventArgs) Handles txtBatchSheets.SheetselectedChanged
        ' Both lists take their items from the same sheet picker. Calling BatchMatch twice only
        ' clears the _Much settings again.
        BatchMatch(txtBatchSheets, ckLstBatchSrc, nbDataSrc2.Value)
        BatchMatch(txtBatchSheets, ckLstBatchCur, nbCurWs2.Value)
    End Sub
End Class
End Namespace
