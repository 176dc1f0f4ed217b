' Worksheet-editing helpers for the split form, working through Excel interop. One helper inserts
' a numbered column beside a block of rows, one writes range-label text into a row, and one
' deletes a list of rows or columns; worksheet ranges are combined with GLB.xlApp.Union. The rest
' of the file sets up the form: it fills the format and field combo boxes, with the field list and
' default sum-column text read from the active sheet's used range, and it shows or hides the
' folder-picker results and the save-as panels as their checkboxes change.
Option Compare Text

Imports Microsoft.Office.Interop.Excel
Imports System.Text.RegularExpressions
Imports Microsoft.VisualBasic.FileIO
Imports System.Web

Imports VelnoMex.Constant
Imports VelnoMex.Component
Imports VelnoMex.Utils

Namespace VelnoMex
Partial Public Class WsSplit_Form
    Inherits Component.MyForm

#Region "私有过程：拆分行列"
    ''' 取得完整合并单元格
    Private Function GetTotolMergeRange(ByVal rg As Range) As Range
        ' The block's bounds start as the given range. Only the right edge c2 can grow; the rows
        ' r1..r2 and the left column c1 are never changed.
        Dim r1 As Integer = rg.Row
        Dim r2 As Integer = rg.Row + rg.Rows.Count - 1
        Dim c1 As Integer = rg.Column
        Dim c2 As Integer = rg.Column + rg.Columns.Count - 1

        ' Each row's cell in the current right-edge column is checked. A merge area reaching past
        ' c2 widens c2. For example, a lone B3 merged as B3:D3 gives a right border of 2+3-1=4, so
        ' c2 becomes 4.
        For rn As Integer = r1 To r2
            Dim cell As Range = rg.Worksheet.Cells(rn, c2)
            If cell.MergeCells Then
                Dim rgRightBorder As Integer = cell.MergeArea.Column + cell.MergeArea.Columns.Count - 1
                If rgRightBorder > c2 Then
                    ' Setting rn to r1 - 1 makes Next resume at r1, so every row is checked again
                    ' against the wider edge until no merge area sticks out.
                    rn = r1 - 1
                    c2 = rgRightBorder
                End If
            End If
        Next

        Return rg.Worksheet.Range(rg.Worksheet.Cells(r1, c1), rg.Worksheet.Cells(r2, c2))
    End Function

    ''' 拆分行列
    Private Sub SplitRCols(ByVal ws_ As Worksheet, ByVal Rc As Integer, ByVal CCol As Integer,
                ByVal n As Integer, ByVal ns As Integer, ByVal mc As Integer, ByVal cpy As Boolean,
                ByVal unm As Boolean)
        '行列拆分行
        ws_.Columns(CCol).Resize(ws_.Columns(CCol).Rows.Count, 1).Insert(Shift:=XlInsertShiftDirection.xlShiftToRight)

        ' The blank column was inserted at CCol before this point, so the original column now sits
        ' at CCol + 1. rg_Dest covers the n rows from Rc in the new column.
        Dim rg_Dest As Range = ws_.Range(ws_.Cells(Rc, CCol), ws_.Cells(Rc + n - 1, CCol))

        If cpy Then  '////格式填充////
            ' Only formats are pasted, taken from the shifted original column, so the new column
            ' looks like its neighbour without copying its values.
            Dim rg_Copy As Range = ws_.Range(ws_.Cells(Rc, CCol + 1), ws_.Cells(Rc + n - 1, CCol + 1))
            rg_Copy.Copy()
            rg_Dest.PasteSpecial(XlPasteType.xlPasteFormats, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
        End If

        Dim X As Integer = 1
        Dim CRg As Range = Nothing

        ' When ns is 1 or more, the cell ns-1 rows below Rc is unmerged and given the header text.
        ' Numbering then starts on the row after it.
        If ns >= 1 Then  '拆分行列：序数起始（控制赋值）
            CRg = ws_.Cells(Rc + ns - 1, CCol)
            If CRg.MergeCells Then CRg.UnMerge()
            CRg.Value = My.Resources.UsdZaiKuanXiang
        End If

        ' mc rows at the bottom are left unnumbered. With Rc=1, n=10, ns=1 and mc=2, the header
        ' goes in row 1, nr is 8, and the numbers 1 to 7 fill rows 2 to 8.
        Dim nr As Integer = Rc + n - 1 - If(mc = 0, 0, mc)  '拆分行列：序数停止行   

        For nn As Integer = Rc + ns To nr Step 1 '拆分行列：行赋值
            CRg = ws_.Cells(nn, CCol)
            ' When unm is set, a merged cell receives one number for its whole widened merge
            ' range, and the loop skips the range's remaining rows.
            If unm AndAlso CRg.MergeCells Then    '保留合并单元
                CRg = GetTotolMergeRange(CRg)
                CRg.Value = X
                nn = nn + CRg.Rows.Count - 1
            Else
                CRg.UnMerge()
                CRg.Value = X
            End If
            ' X counts numbered cells, not worksheet rows, so merged blocks do not leave gaps in
            ' the sequence.
            X = X + 1
        Next
    End Sub

    Private Sub SplitMCR(ws_ As Worksheet, mc As String, c2r As Integer, cc As Integer)
        Dim rg As Range = Nothing
        ' Full-width commas and colons are turned into ASCII ones before splitting, so either
        ' input style is accepted.
        Dim arr As String() = mc.Trim.Replace("，", ",").Replace("：", ":").Split(",")
        For Each item As String In arr
            Dim rngItem As Range = Nothing
            If item.IndexOf(":") > 0 Then
                ' The row number c2r is appended to each column letter: with c2r=20, "C:E" becomes
                ' "C20:E20" and "A" becomes "A20".
                item = item.Substring(0, item.IndexOf(":")) & c2r.ToString & item.Substring(item.IndexOf(":")) & c2r.ToString
            Else
                item = item & c2r.ToString
            End If
            rngItem = ws_.Range(item)
            If rg Is Nothing Then
                rg = rngItem
            Else
                rg = GLB.xlApp.Union(rg, rngItem)
            End If
        Next
        ' r is the first row of a block of cc rows that ends just above c2r. With c2r=20 and cc=5,
        ' r is 15.
        Dim r As Integer = c2r - cc
        For Each RgNew As Range In rg.Cells
            Dim addr As String = RgNew.Address().Replace("$", "")
            Dim AddrCol As String = System.Text.RegularExpressions.Regex.Replace(addr, "\d+", "")
            With RgNew
                .NumberFormat = My.Resources.TextFormat
                ' The formula is a quoted string, so the cell shows text such as "C15:C19" for
                ' column C, not a reference.
                .Formula = "=""" & AddrCol & (r).ToString & ":" & AddrCol & (c2r - 1).ToString & """"
                ' The formats of the cell directly above are pasted after the number format and
                ' formula are set.
                .Offset(-1, 0).Copy()
                .PasteSpecial(XlPasteType.xlPasteFormats, XlPasteSpecialOperation.xlPasteSpecialOperationNone)
            End With
        Next
    End Sub

    '删除sheet指定范围
    Private Sub RangeDel(ws_ As Worksheet, mc As String)
        Dim rg As Range = Nothing
        ' Entries are separated by commas; full-width punctuation is normalized as in SplitMCR.
        Dim arr As String() = mc.Trim.Replace("，", ",").Replace("：", ":").Split(",")

        For Each item As String In arr
            Dim rngItem As Range = Nothing
            If item.Contains(":") Then
                rngItem = ws_.Range(item)
            Else
                ' A single entry is doubled into "x:x", so "7" means all of row 7 and "B" means
                ' all of column B.
                rngItem = ws_.Range(item & ":" & item)
            End If

            If rg Is Nothing Then
                rg = rngItem
            Else
                rg = GLB.xlApp.Union(rg, rngItem)
            End If
        Next

        ' Pictures within the combined range are handled by RangeHelper.DeletePicInRange before
        ' the cells themselves are deleted.
        RangeHelper.DeletePicInRange(rg)

        rg.Delete()

    End Sub


#End Region

#Region "窗体事件"

    Private Sub InitFileFormatList()
        Me.CmbFileFormat.Items.Clear()
        ' DropDownList stops free typing, and index 0 selects the first format as the default.
        Me.CmbFileFormat.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CmbFileFormat.Items.Add(My.Resources.UsdMicrosoftExcelWorkbookXls)
        Me.CmbFileFormat.Items.Add(My.Resources.UsdMicrosoftExcelWorkbookXlsx)
        Me.CmbFileFormat.SelectedIndex = 0

    End Sub

    Private Sub InitExtList()
        Me.cmbExt.Items.Clear()
        ' Same two choices and default as the file-format list.
        Me.cmbExt.DropDownStyle = ComboBoxStyle.DropDownList
        Me.cmbExt.Items.Add(My.Resources.UsdMicrosoftExcelWorkbookXls)
        Me.cmbExt.Items.Add(My.Resources.UsdMicrosoftExcelWorkbookXlsx)
        Me.cmbExt.SelectedIndex = 0

    End Sub

#End Region
    Private Sub InitFieldList()
        ' Errors are skipped, including setting SelectedIndex to 0 on an empty list when the sheet
        ' has no used columns.
        On Error Resume Next
        '求和列默认值
        Me.CmbFields.Items.Clear()
        Me.CmbFields.DropDownStyle = ComboBoxStyle.DropDownList
        Me.CmbFields2.Items.Clear()
        Me.CmbFields2.DropDownStyle = ComboBoxStyle.DropDownList

        Dim rgUsed As Range = RangeHelper.GetUsedRange(GLB.xlApp.ActiveSheet, True)
        Dim ColCnt As Integer = rgUsed.Columns.Count
        For i As Integer = 1 To ColCnt
            Dim FieldName As String = rgUsed.Cells(1, i).Value
            If FieldName Is Nothing Then FieldName = ""

            Dim RngName As String = RangeHelper.GetColName(rgUsed.Cells(1, i))
            ' Each field entry is shown as "[column] header", with an empty header when the first
            ' row's cell is blank.
            Me.CmbFields.Items.Add("[" & RngName & "] " & FieldName)
            Me.CmbFields2.Items.Add("[" & RngName & "] " & FieldName)

            Dim str_ As String = Me.txtSumCol.Text
            ' The text before the first colon is kept and the current column is put after it.
            ' Starting empty with columns A to D, it goes A, then A:B, then A:C, then A:D.
            Me.txtSumCol.Text = If(str_ = "", RngName, If(str_.IndexOf(":") > 0, str_.Substring(0, str_.IndexOf(":") + 1) & RngName, str_ & ":" & RngName))
        Next

        ' Both other sum-column boxes start with the same full column span.
        txtSumCol2.Text = txtSumCol.Text
        txtSumCol3.Text = txtSumCol.Text

        CmbFields.SelectedIndex = 0
        ' The second key field defaults to the second column when one exists, so the two lists
        ' start on different fields.
        If CmbFields2.Items.Count >= 2 Then
            CmbFields2.SelectedIndex = 1
        Else
            CmbFields2.SelectedIndex = 0
        End If

    End Sub

#Region "按行列、按表拆分"


#Region "字段选择菜单"
    Private Sub UpdateAddFieldText()
        '控制关键字段列表
        If CmbFields2.Visible Then
            ' The link text follows whether the second field list is currently shown.
            lkAddField.Text = My.Resources.Array15113515943
        Else
            lkAddField.Text = My.Resources.Array15118679316
        End If
    End Sub

    Private Sub lkAddField_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lkAddField.LinkClicked
        ' Visibility is toggled before the text is updated, so the label describes the new state.
        CmbFields2.Visible = Not CmbFields2.Visible
        UpdateAddFieldText()
    End Sub
#End Region
#Region "选择文件夹"
    Private Sub btnFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFolder.Click
        '选择文件目录（拆分行列）
        On Error Resume Next
        Dim FileFolder As New System.Windows.Forms.FolderBrowserDialog
        FileFolder.Description = My.Resources.UsdCX2273307249
        If FileFolder.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim FilePath As String = FileFolder.SelectedPath
            ' The tooltip shows the full path even when the text box is too narrow for it.
            ToolTip1.SetToolTip(TBFolder, FilePath)
            TBFolder.Text = FilePath
        End If
    End Sub

    Private Sub BtnSelectFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSelectFolder.Click
        On Error Resume Next
        '选择文件目录(按表拆分)
        Dim FileFolder As New System.Windows.Forms.FolderBrowserDialog
        FileFolder.Description = My.Resources.UsdCX2273307249
        If FileFolder.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            Dim FilePath As String = FileFolder.SelectedPath
            ToolTip1.SetToolTip(TBFolder2, FilePath)
            ' Same as the other folder picker, but fills the box used for splitting by sheet.
            TBFolder2.Text = FilePath
        End If
    End Sub
#End Region
#Region "另存为工作簿操作"
    ''复选框状态变化
    Private Sub ckSavetoWb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSavetoWb.CheckedChanged
        '另存为文件
        ShowSaveToWbPanel()
    End Sub
    '控制另存工作簿部分显示
    Private Sub ShowSaveToWbPanel()
        ' The panel and the keep-sheet option are shown only while saving to a workbook is
        ' checked.
        Panel1.Visible = ckSavetoWb.Checked  '选择保存工作簿区域
        ckSheetKeep.Visible = ckSavetoWb.Checked  '整表另存时，保留名称数据页
        If ckSavetoWb.Checked Then
            ' Any existing full-width colon is removed before one is added, so repeated toggling
            ' never doubles it.
            ckSavetoWb.Text = ckSavetoWb.Text.Replace("：", "") & "："
            If Panel1.Top + Panel1.Height > GroupBox4.Height Then ResizeSaveOptions(True)
        Else
            ckSavetoWb.Text = ckSavetoWb.Text.Replace("：", "")
            ' The save options shrink only when none of the three save-to-workbook boxes is
            ' checked and the panel fits inside the group.
            If ckSaveToWb2.Checked = False And ckSaveToWb3.Checked = False And Panel1.Top + Panel1.Height < GroupBox4.Height Then ResizeSaveOptions(False)
        End If
    End Sub

    Private Sub ckSaveToWb2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckSaveToWb2.CheckedChanged
        '拆分后另存为
        ShowSaveToWb2Panel()
    End Sub
    '显示另存设置控件
    Private Sub ShowSaveToWb2Panel()
        ' Mirrors ShowSaveToWbPanel, but for Panel3 inside GroupBox7.
        Panel3.Visible = ckSaveToWb2.Checked
        ckSheetKeep2.Visible = ckSaveToWb2.Checked
        If ckSaveToWb2.Checked Then
            ckSaveToWb2.Text = ckSaveToWb2.Text.Replace("：", "") & "："
            If Panel3.Top + Panel3.Height > GroupBox7.Height Then ResizeSaveOptions(True)
        Else
            ckSaveToWb2.Text = ckSaveToWb2.Text.Replace("：", "")
            ' As before, shrinking waits until the other two save boxes are unchecked too.
            If ckSavetoWb.Checked = False And ckSaveToWb3.Checked = False And Panel3.Top + Panel3.Height < GroupBox7.Height Then ResizeSaveOptions(False)
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
