' Drives a one-column lookup form with three tabs that mirror each other. The form keeps each
' tab's check boxes, combo boxes, help button and icon consistent, and copies any range picked on
' one tab to the matching boxes on the other two. When OK is clicked, it sends the ranges to
' multi-result matching, formula filling or value matching. The multi-result path can repeat the
' match across several sheets, backs up cells before writing, and reports errors through Task.
' Option Compare Text makes every string "=" and "<>" test here case-insensitive, including the
' workbook-name, address and control-name comparisons.
Option Compare Text

Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports Microsoft.Office.Interop.Excel

Imports VelnoMex.Utils
Imports VelnoMex.AlgMatch

Namespace VelnoMex
Partial Public Class MatchOneCol_Form
    Inherits Component.MyForm

#Region "执行匹配"

    ''' <summary>
    ''' btnOk_Click passes the write-target range as OneSrcRngInfo_Result and the data range as
    ''' OneSrcRngInfo_WriteTo. The result range's address is the template that is repeated on each
    ''' chosen sheet.
    ''' </summary>
    Private Sub DoMatchMulOneRng(OneSrcRngInfo_Desc As Range, OneSrcRngInfo_Source As Range, OneSrcRngInfo_Result As Range, OneSrcRngInfo_WriteTo As Range, BakTitleName As String)
        Try
            ' The flag passed to Task.Start is true only when the source range holds more cells
            ' than GLB.WaitShowMinCount.
            Task.Start(AppFastType.ExcelApp, CLng(OneSrcRngInfo_Source.CountLarge) > GLB.WaitShowMinCount, True)

            ' This stays True only while every extra sheet belongs to the same workbook as the
            ' first result range. If any sheet comes from another workbook, no backup is taken and
            ' Backup_DoOK is skipped.
            Dim IsBackup As Boolean = True

            Dim mat As AlgMatcher = Nothing

            '处理多结果
            Dim RngListFormula As New List(Of Range)
            ' The address is taken without a sheet or workbook part, so Sht.Range can apply the
            ' same cells to any other sheet.
            Dim FormulaAddress As String = OneSrcRngInfo_Result.Address(, , XlReferenceStyle.xlA1)
            RngListFormula.Add(OneSrcRngInfo_Result)

            ' Repeating over sheets happens on tab 0 only when ckSheets is ticked, and always on
            ' tab 1. Tab 2 handles just the single range.
            If (tabSingleFind.SelectedIndex = 0 AndAlso ckSheets.Checked) OrElse tabSingleFind.SelectedIndex = 1 Then '同样格式区域
                Dim ShtList As List(Of Worksheet) = If(tabSingleFind.SelectedIndex = 0, txtSheets.GetSheets(), txtSheets1.GetSheets())
                Dim TarWB_BakTitleName As String = OneSrcRngInfo_Result.Worksheet.Parent.Name
                For Each Sht As Worksheet In ShtList
                    Dim newRng As Range = Sht.Range(FormulaAddress)
                    ' The external address includes the workbook and the sheet. This skips a sheet
                    ' that is listed twice, as well as the sheet of the original result range.
                    If newRng Is Nothing OrElse RngListFormula.Exists(Function(r) r.Address(, , XlReferenceStyle.xlA1, True) = newRng.Address(, , XlReferenceStyle.xlA1, True)) Then
                        Continue For
                    End If
                    RngListFormula.Add(newRng)
                    If Sht.Parent.Name <> TarWB_BakTitleName Then
                        IsBackup = False
                    End If
                Next
            End If

            ' 0 means write to the right and 1 means write downward, following the item order set
            ' in InitResultDirComboBox.
            Dim PlaceDirection As Integer
            If tabSingleFind.SelectedIndex = 0 Then
                PlaceDirection = cmbMulResultDir.SelectedIndex
            ElseIf tabSingleFind.SelectedIndex = 1 Then
                PlaceDirection = cmbMulResultDir1.SelectedIndex
            Else
                PlaceDirection = cmbMulResultDir2.SelectedIndex
            End If

            ' The loop variable is the parameter itself, so on each pass OneSrcRngInfo_Result
            ' becomes the range on the next sheet.
            For Each OneSrcRngInfo_Result In RngListFormula
                If Task.IsCancel Then Exit Sub

                If tabSingleFind.SelectedIndex = 0 Then
                    '如果是同sheet页的
                    If ckSheets.Checked OrElse tabSingleFind.SelectedIndex = 1 Then
                        ' The condition, source and write ranges are moved to the same addresses
                        ' on the current sheet, so each sheet is matched against its own data.
                        OneSrcRngInfo_Desc = OneSrcRngInfo_Result.Worksheet.Range(OneSrcRngInfo_Desc.Address(, , XlReferenceStyle.xlA1))
                        OneSrcRngInfo_Source = OneSrcRngInfo_Result.Worksheet.Range(OneSrcRngInfo_Source.Address(, , XlReferenceStyle.xlA1))
                        OneSrcRngInfo_WriteTo = OneSrcRngInfo_Result.Worksheet.Range(OneSrcRngInfo_WriteTo.Address(, , XlReferenceStyle.xlA1))
                    End If
                ElseIf tabSingleFind.SelectedIndex = 1 Then
                    ' On tab 1 only the condition range moves to each sheet. The source and write
                    ' ranges stay where they were picked.
                    OneSrcRngInfo_Desc = OneSrcRngInfo_Result.Worksheet.Range(OneSrcRngInfo_Desc.Address(, , XlReferenceStyle.xlA1))
                    If ckAllData.Checked = True Then
                        ' This extends the range down to the last used row, keeping its column
                        ' count. For example, a range starting at row 5 on a sheet whose UsedRange
                        ' starts at row 1 and has 100 rows gets 100 + 1 - 5 = 96 rows, covering
                        ' rows 5 to 100.
                        OneSrcRngInfo_Result = OneSrcRngInfo_Result.Resize(OneSrcRngInfo_Result.Worksheet.UsedRange.Rows.Count + OneSrcRngInfo_Result.Worksheet.UsedRange.Row - OneSrcRngInfo_Result.Row, OneSrcRngInfo_Result.Columns.Count)
                    End If
                End If
                mat = CreateAlgMatcher(OneSrcRngInfo_Desc, OneSrcRngInfo_Source, OneSrcRngInfo_Result, OneSrcRngInfo_WriteTo)
                ' A sheet for which no matcher can be built is skipped, and the loop continues
                ' with the next sheet.
                If mat Is Nothing Then
                    Continue For
                End If

                Dim MulCompMode As MatchCompreMode = MatchCompreMode.Complete
                Dim rlt As New List(Of DataTableEx)
                ' rlt holds one DataTableEx per target row; the write loops below read it by row -
                ' 1.
                rlt = mat.DoMatchMul(MulCompMode)
                If Task.IsCancel Then Exit Sub
                If rlt.Count <= 0 Then
                    ' An empty result stops the whole run. Later sheets are not matched and
                    ' Backup_DoOK is not reached.
                    Exit Sub
                End If
                ' Rightward writing backs up only the result range, while downward writing backs
                ' up the whole worksheet.
                If IsBackup AndAlso PlaceDirection = 0 Then
                    Backup.Backup_Rng(OneSrcRngInfo_Result)
                End If
                If IsBackup AndAlso PlaceDirection <> 0 Then
                    Backup.Backup_Ws(OneSrcRngInfo_Result.Worksheet)
                End If

                '写入
                Dim TarWrt As Range = mat.TarWrt
                Dim ws As Worksheet = TarWrt.Worksheet
                Dim TarWrt_Row As Integer = TarWrt.Row
                Dim TarWrt_Rows As Integer = TarWrt.Rows.Count

                If PlaceDirection = 0 Then  '向右单元格
                    '先设置成文本格式
                    For i As Integer = 0 To mat.WriteRlt.Count - 1
                        Dim write_col = mat.WriteRlt(i)
                        ' TitleCol pairs a column letter from WriteRlt with the first target row.
                        ' For example, "D" and 5 give "D5", which is then resized to span every
                        ' target row.
                        Dim TitleCol As String = write_col & TarWrt_Row
                        Dim TitleRngToWrite As Range
                        TitleRngToWrite = ws.Range(TitleCol).Resize(TarWrt_Rows, 1)
                        TitleRngToWrite.NumberFormat = "@"
                    Next
                    '再写入数据
                    For row As Integer = 1 To TarWrt_Rows
                        For i As Integer = 0 To mat.WriteRlt.Count - 1
                            Dim write_col = mat.WriteRlt(i)
                            Dim result_1 As DataTableEx = rlt(row - 1)
                            Dim str As String = Nothing
                            ' Column i of this row's result table feeds the i-th write column. Its
                            ' values are joined with commas, so {"A","B"} becomes "A,B", and an
                            ' empty list writes Nothing, which clears the cell.
                            Dim colValueList As List(Of Object) = result_1.GetOneColValueList(i)
                            If colValueList.Count > 0 Then
                                str = String.Join(",", colValueList)
                            End If
                            ws.Range(write_col & (TarWrt_Row + row - 1)).Value = str
                        Next
                    Next
                ElseIf PlaceDirection = 1 Then  '向下单元格
                    Dim ColName As String = ""
                    Dim rng As Range = ws.Cells(1, ws.UsedRange.Column + ws.UsedRange.Columns.Count + 1)
                    ColName = rng.GetColName()
                    ' Downward writing uses only the first column in WriteRlt as the anchor
                    ' column.
                    Dim Col As String = mat.WriteRlt(0)

                    ' Rows are visited from last to first. Result row Row goes to row TarWrt_Row +
                    ' Row - 1; for example, with TarWrt_Row = 3, result row 1 goes to row 3.
                    For Row As Integer = TarWrt_Rows To 1 Step -1
                        Dim TitleCol As String = Col & (TarWrt_Row + Row - 1)
                        Dim TitleRngToWrite As Range
                        TitleRngToWrite = ws.Range(TitleCol)
                        Dim result_1 As DataTableEx = rlt(Row - 1)
                        ' A row with matches is written with the "@" text format; a row with no
                        ' matches has its anchor cell cleared.
                        If result_1.Rows > 0 Then
                            result_1.WriteToRange_ResizeToOneRow(TitleRngToWrite, "@")
                        Else
                            TitleRngToWrite.Value = Nothing
                        End If
                    Next
                End If
            Next

            ' The backup is confirmed once, after all sheets have been written.
            If IsBackup Then
                Backup.Backup_DoOK(BakTitleName)
            End If

        Catch ex As Exception
            ' Failures are added to Task's error list with the exception message, not re-thrown.
            Task.AddError(ResText.FormatArray(ResKey.FailedMsg, "", ex.Message))
        End Try
    End Sub

#End Region

#Region "FormulaMode Checked"
    ' Load: fills the mode combo boxes and lays out the current tab.
    Private Sub CheckControl()
        ModifyNoSeletdCond()
        ModifyHelpButtonB1Parent()
    End Sub

    ''' <summary>
    ''' Fills the combo boxes of all three tabs. Any exception is only logged, so the form still
    ''' loads.
    ''' </summary>
    Private Sub ModifyNoSeletdCond()
        Try
            InitFormulaComboBox(cmbFormula)
            InitFormulaComboBox(cmbFormula1)
            InitFormulaComboBox(cmbFormula2)

            InitResultDirComboBox(cmbMulResultDir)
            InitResultDirComboBox(cmbMulResultDir1)
            InitResultDirComboBox(cmbMulResultDir2)
        Catch ex As Exception
            Log.Err("ModifyNoSeletdCond" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' DropDownList prevents typed entries. Index 0 sends btnOk_Click to FillLookupFormula; any
    ''' other index sends it to Match1Col_Base.
    ''' </summary>
    Private Sub InitFormulaComboBox(cmb As System.Windows.Forms.ComboBox)
        cmb.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cmb)
        cmb.Items.Clear()
        cmb.Items.Add(ResKey.Msg_FormulaType1)
        cmb.Items.Add(ResKey.Msg_FormulaType2)
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The item order defines PlaceDirection: index 0 is to the right and index 1 is downward.
    ''' </summary>
    Private Sub InitResultDirComboBox(cmb As System.Windows.Forms.ComboBox)
        cmb.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(cmb)
        cmb.Items.Clear()
        cmb.Items.Add(ResKey.Msg_ToRight)
        cmb.Items.Add(ResKey.Msg_Down)
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Picks the controls of the active tab. It makes that tab's OK button respond to Enter and
    ''' moves the single shared HelpButtonB1 into that tab's group box.
    ''' </summary>
    Private Sub ModifyHelpButtonB1Parent()
        Try
            If tabSingleFind.SelectedIndex = 0 Then
                ModifyCheckAndVisible(ckFormula, ckMulResult, PictureBox3, cmbFormula, cmbMulResultDir)
                Me.AcceptButton = btnOk
                HelpButtonB1.Parent = GroupBox3
            ElseIf tabSingleFind.SelectedIndex = 1 Then
                ModifyCheckAndVisible(ckFormula1, ckMulResult1, PictureBox31, cmbFormula1, cmbMulResultDir1)
                Me.AcceptButton = btnOk1
                HelpButtonB1.Parent = GroupBox2
            Else
                ModifyCheckAndVisible(ckFormula2, ckMulResult2, PictureBox32, cmbFormula2, cmbMulResultDir2)
                Me.AcceptButton = btnOk2
                HelpButtonB1.Parent = GroupBox6
            End If

            ' BringToFront keeps the moved help button above the other controls in its new group
            ' box.
            HelpButtonB1.BringToFront()
        Catch ex As Exception
            Log.Err("ModifyHelpButtonB1Parent" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shows or hides each combo box with its check box, and appends the " √" mark to a ticked
    ''' box's text. The mark is removed before it is appended, so it never doubles.
    ''' </summary>
    Private Sub ModifyCheckAndVisible(ckFormulaMode As System.Windows.Forms.CheckBox, ckMulResultMode As System.Windows.Forms.CheckBox, picMode As System.Windows.Forms.PictureBox, cmbFormulaMode As System.Windows.Forms.ComboBox, cmbResultDir As System.Windows.Forms.ComboBox)
        Dim str As String = " √"

        ' When neither mode is ticked, the plain image for the tab is shown.
        If (Not ckFormulaMode.Checked) AndAlso (Not ckMulResultMode.Checked) Then
            If tabSingleFind.SelectedIndex = 0 Then
                picMode.Image = My.Resources.Img16.img_anti
            ElseIf tabSingleFind.SelectedIndex = 1 Then
                picMode.Image = My.Resources.Img16.img_anti1
            Else
                picMode.Image = My.Resources.Img16.img_anti2
            End If
        End If

        If Not ckFormulaMode.Checked Then
            cmbFormulaMode.Visible = False
            ckFormulaMode.Text = ckFormulaMode.Text.Replace(str, "")
        End If

        If Not ckMulResultMode.Checked Then
            cmbResultDir.Visible = False
            ckMulResultMode.Text = ckMulResultMode.Text.Replace(str, "")
        End If

        If ckFormulaMode.Checked Then
            If tabSingleFind.SelectedIndex = 0 Then
                picMode.Image = My.Resources.Img16.img_formula
            ElseIf tabSingleFind.SelectedIndex = 1 Then
                picMode.Image = My.Resources.Img16.img_formula1
            Else
                picMode.Image = My.Resources.Img16.img_formula2
            End If

            ckFormulaMode.Text = ckFormulaMode.Text.Replace(str, "") & str
            cmbFormulaMode.Visible = True
        End If

        ' The image follows the direction combo's text. If the text contains neither
        ' ResKey.Msg_Right nor ResKey.Msg_Down, the image already set is kept.
        If ckMulResultMode.Checked Then
            If cmbResultDir.Text.IndexOf(ResKey.Msg_Right) >= 0 Then
                If tabSingleFind.SelectedIndex = 0 Then
                    picMode.Image = My.Resources.Img16.img_right
                ElseIf tabSingleFind.SelectedIndex = 1 Then
                    picMode.Image = My.Resources.Img16.img_right1
                Else
                    picMode.Image = My.Resources.Img16.img_right2
                End If
            ElseIf cmbResultDir.Text.IndexOf(ResKey.Msg_Down) >= 0 Then
                If tabSingleFind.SelectedIndex = 0 Then
                    picMode.Image = My.Resources.Img16.img_down
                ElseIf tabSingleFind.SelectedIndex = 1 Then
                    picMode.Image = My.Resources.Img16.img_down1
                Else
                    picMode.Image = My.Resources.Img16.img_down2
                End If
            End If
            ckMulResultMode.Text = ckMulResultMode.Text.Replace(str, "") & str
            cmbResultDir.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Formula mode and multi-result mode exclude each other. Unticking the other box raises its
    ''' own CheckedChanged, so the layout is refreshed once more.
    ''' </summary>
    Private Sub ckFormula_CheckedChanged(sender As Object, e As EventArgs) Handles ckFormula.CheckedChanged
        If ckFormula.Checked Then ckMulResult.Checked = False
        ModifyHelpButtonB1Parent()
    End Sub

    Private Sub ckMulResult_CheckedChanged(sender As Object, e As EventArgs) Handles ckMulResult.CheckedChanged
        If ckMulResult.Checked Then ckFormula.Checked = False
        ModifyHelpButtonB1Parent()
    End Sub

    ''' <summary>
    ''' A changed formula type on any tab refreshes the mode image and layout.
    ''' </summary>
    Private Sub cmbFormula_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFormula.SelectedIndexChanged, cmbFormula1.SelectedIndexChanged, cmbFormula2.SelectedIndexChanged
        ModifyHelpButtonB1Parent()
    End Sub

    ''' <summary>
    ''' A changed result direction switches the mode image between right and down.
    ''' </summary>
    Private Sub cmbMulResultDir_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMulResultDir.SelectedIndexChanged, cmbMulResultDir1.SelectedIndexChanged, cmbMulResultDir2.SelectedIndexChanged
        ModifyHelpButtonB1Parent()
    End Sub

    Private Sub ckFormula1_CheckedChanged(sender As Object, e As EventArgs) Handles ckFormula1.CheckedChanged
        If ckFormula1.Checked Then ckMulResult1.Checked = False
        ModifyHelpButtonB1Parent()
    End Sub

    Private Sub ckMulResult1_CheckedChanged(sender As Object, e As EventArgs) Handles ckMulResult1.CheckedChanged
        If ckMulResult1.Checked Then ckFormula1.Checked = False
        ModifyHelpButtonB1Parent()
    End Sub

    Private Sub ckFormula2_CheckedChanged(sender As Object, e As EventArgs) Handles ckFormula2.CheckedChanged
        If ckFormula2.Checked Then ckMulResult2.Checked = False
        ModifyHelpButtonB1Parent()
    End Sub

    Private Sub ckMulResult2_CheckedChanged(sender As Object, e As EventArgs) Handles ckMulResult2.CheckedChanged
        If ckMulResult2.Checked Then ckFormula2.Checked = False
        ModifyHelpButtonB1Parent()
    End Sub
#End Region

    ''' <summary>
    ''' Switching tabs moves the help button and Enter key to the new tab's controls.
    ''' </summary>
    Private Sub tabSingleFind_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSingleFind.SelectedIndexChanged
        ModifyHelpButtonB1Parent()
    End Sub

    ''' <summary>
    ''' The sheet list panel is shown only while repeating over sheets is ticked.
    ''' </summary>
    Private Sub ckSheets_CheckedChanged(sender As Object, e As EventArgs) Handles ckSheets.CheckedChanged
        pnlSheets.Visible = ckSheets.Checked
    End Sub

    ''' <summary>
    ''' Copies a picked condition range to the other two tabs' boxes; the name test skips the box
    ''' that raised the event. An empty pick is not copied.
    ''' </summary>
    Private Sub txtRngCondDes_RangeChanged(sender As Object, e As EventArgs) Handles txtRngCondDes.RangeChanged, txtRngCondDes1.RangeChanged, txtRngCondDes2.RangeChanged
        Dim ctr As Textbox_rng = CType(sender, Textbox_rng)
        If ctr Is Nothing Then
            Exit Sub
        End If

        Dim rng As Range = ctr.GetRange()
        If rng Is Nothing Then
            Exit Sub
        End If

        If ctr.Name <> txtRngCondDes.Name Then txtRngCondDes.SetRange(rng)
        If ctr.Name <> txtRngCondDes1.Name Then txtRngCondDes1.SetRange(rng)
        If ctr.Name <> txtRngCondDes2.Name Then txtRngCondDes2.SetRange(rng)
    End Sub

    ''' <summary>
    ''' Keeps the source condition range the same on all three tabs, ignoring empty picks.
    ''' </summary>
    Private Sub txtRngCondSource_RangeChanged(sender As Object, e As EventArgs) Handles txtRngCondSource.RangeChanged, txtRngCondSource1.RangeChanged, txtRngCondSource2.RangeChanged
        Dim ctr As Textbox_rng = CType(sender, Textbox_rng)
        If ctr Is Nothing Then
            Exit Sub
        End If

        Dim rng As Range = ctr.GetRange()
        If rng Is Nothing Then
            Exit Sub
        End If

        If ctr.Name <> txtRngCondSource.Name Then txtRngCondSource.SetRange(rng)
        If ctr.Name <> txtRngCondSource1.Name Then txtRngCondSource1.SetRange(rng)
        If ctr.Name <> txtRngCondSource2.Name Then txtRngCondSource2.SetRange(rng)
    End Sub

    ''' <summary>
    ''' Keeps the data range the same on all three tabs, ignoring empty picks.
    ''' </summary>
    Private Sub txtRngData_RangeChanged(sender As Object, e As EventArgs) Handles txtRngData.RangeChanged, txtRngData1.RangeChanged, txtRngData2.RangeChanged
        Dim ctr As Textbox_rng = CType(sender, Textbox_rng)
        If ctr Is Nothing Then
            Exit Sub
        End If

        Dim rng As Range = ctr.GetRange()
        If rng Is Nothing Then
            Exit Sub
        End If

        If ctr.Name <> txtRngData.Name Then txtRngData.SetRange(rng)
        If ctr.Name <> txtRngData1.Name Then txtRngData1.SetRange(rng)
        If ctr.Name <> txtRngData2.Name Then txtRngData2.SetRange(rng)
    End Sub

    ''' <summary>
    ''' Keeps the result range the same on all three tabs. Unlike the other three handlers, this one
    ''' also passes on a range of Nothing.
    ''' </summary>
    Private Sub txtRngRlt_RangeChanged(sender As Object, e As EventArgs) Handles txtRngRlt.RangeChanged, txtRngRlt1.RangeChanged, txtRngRlt2.RangeChanged
        Dim ctr As Textbox_rng = CType(sender, Textbox_rng)
        Dim rng As Range = ctr.GetRange()

        If ctr.Name <> txtRngRlt.Name Then txtRngRlt.SetRange(rng)
        If ctr.Name <> txtRngRlt1.Name Then txtRngRlt1.SetRange(rng)
        If ctr.Name <> txtRngRlt2.Name Then txtRngRlt2.SetRange(rng)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click, btnClose1.Click, btnClose2.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' The OK button of each tab. The range boxes are kept in step across the tabs, so tab 0's boxes
    ''' hold them: multi-result mode, formula mode (type 1 VLOOKUP, type 2 INDEX/MATCH) or values.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click, btnOk1.Click, btnOk2.Click
        ' i indexes the per-tab control arrays below, so each array must list its controls in tab
        ' order.
        Dim i As Integer = tabSingleFind.SelectedIndex
        Dim tarCond As Range = txtRngCondDes.GetRange(), srcCond As Range = txtRngCondSource.GetRange()
        Dim srcData As Range = txtRngData.GetRange(), tarWrite As Range = txtRngRlt.GetRange()
        ' All four ranges are required; if any is missing, an error is shown and nothing runs.
        If tarCond Is Nothing OrElse srcCond Is Nothing OrElse srcData Is Nothing OrElse tarWrite Is Nothing Then
            Task.ShowError(ResKey.FailedMsg, MsgBoxStyle.OkOnly, Text)
            Exit Sub
        End If
        If {ckMulResult, ckMulResult1, ckMulResult2}(i).Checked Then
            DoMatchMulOneRng(tarCond, srcCond, tarWrite, srcData, Text)
        ElseIf {ckFormula, ckFormula1, ckFormula2}(i).Checked AndAlso {cmbFormula, cmbFormula1, cmbFormula2}(i).SelectedIndex = 0 Then
            ' The source condition sheet's name is passed to FillLookupFormula.
            FillLookupFormula(tarCond, srcCond, tarWrite, srcData, srcCond.Worksheet.Name)
        ElseIf {ckFormula, ckFormula1, ckFormula2}(i).Checked Then
            Match1Col_Base(tarCond, srcCond, tarWrite, srcData, Text)
        Else
            ' When neither mode is ticked, SingleTestM runs.
            SingleTestM(tarCond, srcCond, tarWrite, srcData, Text)
        End If
    End Sub
End Class
End Namespace
