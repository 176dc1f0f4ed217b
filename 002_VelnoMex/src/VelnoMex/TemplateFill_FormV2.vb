' Builds a list of template cells on an Excel worksheet and lets the user give each one a fill
' mode and a choice from a drop-down, kept in the grid RowMergeView1. Adding cells asks for a
' range on the template sheet and appends one row per distinct cell address, using the whole
' merged area when a cell is merged. The list p_rng_termary mirrors the addresses in grid column
' 0, so every add, delete and clear-all updates both together. A cell-change handler keeps the
' three fill-mode checkboxes mutually exclusive and shows CheckBoxNoFirst only when single-cell
' and expanding rows are mixed. The finished grid can be stored as a named TemplateSettingV2 or
' saved to a folder.
Option Compare Text

Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Excel = Microsoft.Office.Interop.Excel

Namespace VelnoMex
Partial Public Class TemplateFill_FormV2
    Inherits VelnoMex.Component.MyForm

    Friend WithEvents PictureInfo4 As VelnoMex.Component.PictureInfo
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBoxSave As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents CheckBoxAutoNum As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RadioButtonRight As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDown As System.Windows.Forms.RadioButton
    Friend WithEvents 保存配置到本地ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxNoFirst As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The code reads grid cells by index: 0 holds the cell address, 1 to 3 are the fill-mode
    ''' checkboxes (one cell, expand down, expand right), and 4 holds the drop-down choice.
    ''' </summary>
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewComboBoxColumn

    ''' <summary>
    ''' Holds the address of every row now in the grid and is used to skip duplicates when cells are
    ''' added, so it must change whenever grid rows are added or removed.
    ''' </summary>
    Dim p_rng_termary As New List(Of String)

    Private Sub TemplateFill_FormV2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        init_dgv()
        ComboBoxGroup.SelectedIndex = 0
        ComboBoxInsertType.SelectedIndex = 0
        ' Defaults are set after the grid header exists; with On Error Resume Next, an empty combo
        ' box just leaves its selection unset instead of stopping the load.
        ComboBoxSave.SelectedIndex = 1
    End Sub

    '' 初始化表头
    Private Sub init_dgv()
        On Error Resume Next
        ' A fixed header height of 40 with resizing disabled leaves room for the span header drawn
        ' above the columns; its caption comes from the language table.
        RowMergeView1.ColumnHeadersHeight = 40
        RowMergeView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        RowMergeView1.AddSpanHeader(1, 3, Lan.GetText("fillmag1"))
    End Sub

    '' 检查范围是否包含合并单元格，如果包含，自动转换成合并单元格
    Private Sub AddTemplateCells()
        On Error Resume Next
        Dim sheet_bg As Excel.Worksheet = TbsData.GetSheet()
        If sheet_bg Is Nothing Then
            CommHelper.MSGTT(Lan.GetText("macromag54"), MsgBoxStyle.Information, "FFCell小助手")
            Exit Sub
        End If

        Dim templateSheet As Excel.Worksheet = TbsTemplate.GetSheet()
        If templateSheet Is Nothing Then
            CommHelper.MSGTT(Lan.GetText("targetnotfound"), MsgBoxStyle.OkOnly, "FFCell小助手")
            Exit Sub
        End If
        ' The template sheet is activated before the range prompt, so the user picks cells on that
        ' sheet.
        templateSheet.Activate()

        ' The final argument 8 asks the input box for a range reference; cancelling returns
        ' Nothing and nothing is added.
        Dim rng As Excel.Range = RangeHelper.InputBoxRange(Me, Lan.GetText("fillmag2"), Lan.GetText("tempmag14"), "", 8)
        If rng Is Nothing Then
            Exit Sub
        End If


        '' 限制最多100个范围
        If rng.Cells.Count > 100 Then
            ' The limit counts single cells, so a merged area of 6 cells counts as 6 toward the
            ' 100.
            CommHelper.MSGTT(Lan.GetText("fillmag3"), MsgBoxStyle.OkOnly, "FFCell小助手")
            Exit Sub
        End If

        '' 查找范围是否有重复的表头
        Dim hs1 As New HashSet(Of Excel.Range)
        For Each cell As Excel.Range In rng.Cells
            If cell.MergeCells Then
                ' After swapping in the merge area, every cell inside one merged block gives the
                ' same address, such as "B2:C3", so only the first of them adds a row.
                cell = cell.MergeArea
            End If
            ' Relative addresses (no $ signs) are stored, so the grid shows and compares "A1"
            ' rather than "$A$1".
            Dim cellAddr As String = cell.Address(False, False)
            If p_rng_termary.Contains(cellAddr) Then
                Continue For
            End If

            p_rng_termary.Add(cellAddr)
            Dim rowIdx As Integer = RowMergeView1.Rows.Add()
            RowMergeView1.Rows(rowIdx).Cells(0).Value = cellAddr
            ' New rows start in single-cell mode; the other two modes are cleared to match the
            ' one-choice rule.
            RowMergeView1.Rows(rowIdx).Cells(1).Value = True
            RowMergeView1.Rows(rowIdx).Cells(2).Value = False
            RowMergeView1.Rows(rowIdx).Cells(3).Value = False


            Dim combocolumn As DataGridViewComboBoxColumn = RowMergeView1.Columns(4)
            ' The drop-down value cycles through the column's items by row index: with 3 items,
            ' row 4 gets item 4 Mod 3 = 1.
            RowMergeView1.Rows(rowIdx).Cells(4).Value = combocolumn.Items(rowIdx Mod combocolumn.Items.Count)
        Next

        ' Committing the edit and clearing the current cell stops a half-edited checkbox from
        ' staying pending.
        RowMergeView1.EndEdit()
        RowMergeView1.CurrentCell = Nothing
    End Sub

    '' 删除行
    Private Sub DeleteSelectedRows()
        On Error Resume Next
        If RowMergeView1.SelectedRows.Count = 0 Then Exit Sub
        For Each row As DataGridViewRow In RowMergeView1.SelectedRows
            Dim rng As String = row.Cells(0).Value
            ' The address is removed from the duplicate list too, so the same cell can be added
            ' again later.
            p_rng_termary.Remove(rng)
            RowMergeView1.Rows.Remove(row)
        Next
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        AddTemplateCells()
    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        DeleteSelectedRows()
    End Sub

    ''' <summary>
    ''' The buttons and the context menu call the same add and delete routines, so the grid and the
    ''' address list change in the same way from either.
    ''' </summary>
    Private Sub 添加当前选中单元格ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        AddTemplateCells()
    End Sub

    Private Sub 删除当前行也持久配置ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 重置本行ToolStripMenuItem.Click
        DeleteSelectedRows()
    End Sub

    Private Sub 所有空白行ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除全部ToolStripMenuItem.Click
        On Error Resume Next
        If CommHelper.MSGTT(Lan.GetText("fillmag4"), MsgBoxStyle.YesNo, "FFCell小助手") = MsgBoxResult.Yes Then
            RowMergeView1.Rows.Clear()
            ' The address list is cleared with the grid so that no earlier address blocks a later
            ' add.
            p_rng_termary.Clear()
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles 填写方式全部设置为一个单元格ToolStripMenuItem.Click
        On Error Resume Next
        For Each row As DataGridViewRow In RowMergeView1.Rows
            row.Cells(1).Value = True
        Next
        RowMergeView1.CurrentCell = Nothing
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles 全部设置为向下扩展ToolStripMenuItem.Click
        On Error Resume Next
        For Each row As DataGridViewRow In RowMergeView1.Rows
            ' Setting each checkbox fires CellValueChanged, which unchecks the other two modes on
            ' that row.
            row.Cells(2).Value = True
        Next
        RowMergeView1.CurrentCell = Nothing
        ' The radio button is set to match the expand direction just applied to every row.
        Me.RadioButtonDown.Checked = True
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles 全部设置为向右扩展ToolStripMenuItem.Click
        On Error Resume Next
        For Each row As DataGridViewRow In RowMergeView1.Rows
            row.Cells(3).Value = True
        Next
        RowMergeView1.CurrentCell = Nothing
        Me.RadioButtonRight.Checked = True
    End Sub

    '' 点击checkbox后锁定其他选项
    Dim lock_value As Boolean
    Private Sub RowMergeView1_CellValueChanged(sender2 As Object, e As DataGridViewCellEventArgs) Handles RowMergeView1.CellValueChanged
        On Error Resume Next
        '' 前三列只能一选
        If e.ColumnIndex = 1 Or e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
            ' Clearing the other checkboxes fires this handler again; the flag makes those nested
            ' calls exit early, and the outer call then runs the scan below.
            If lock_value Then Exit Sub
            lock_value = True

            Dim row As DataGridViewRow = RowMergeView1.Rows(e.RowIndex)
            Dim val As Boolean = CBool(row.Cells(e.ColumnIndex).Value)
            ' Only a newly checked box clears the others; unchecking a box can leave a row with no
            ' mode at all.
            If val Then
                If e.ColumnIndex = 1 Then
                    row.Cells(2).Value = False
                    row.Cells(3).Value = False
                ElseIf e.ColumnIndex = 2 Then
                    row.Cells(1).Value = False
                    row.Cells(3).Value = False
                ElseIf e.ColumnIndex = 3 Then
                    row.Cells(1).Value = False
                    row.Cells(2).Value = False
                End If
            End If
            row = Nothing
            lock_value = False
        End If

        '' 不含有表头
        Dim contains_opt1 As Boolean = False
        Dim contains_opt2 As Boolean = False
        ' The scan covers every row on each change, in any column, so the checkbox visibility
        ' always matches the whole grid.
        For i = 0 To RowMergeView1.RowCount - 1
            If RowMergeView1.Rows(i).Cells(1).Value = True Then
                contains_opt1 = True
            End If

            If RowMergeView1.Rows(i).Cells(2).Value = True Or RowMergeView1.Rows(i).Cells(3).Value = True Then
                contains_opt2 = True
            End If
        Next

        ' CheckBoxNoFirst appears only when at least one row is single-cell and at least one row
        ' expands down or right.
        If contains_opt1 And contains_opt2 Then
            CheckBoxNoFirst.Visible = True
        Else
            CheckBoxNoFirst.Visible = False
        End If
    End Sub

    Private Sub RowMergeView1_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles RowMergeView1.CurrentCellDirtyStateChanged
        On Error Resume Next
        If RowMergeView1.IsCurrentCellDirty Then
            ' A checkbox edit normally stays pending until the cell loses focus; committing it
            ' here makes CellValueChanged fire as soon as the box is clicked.
            RowMergeView1.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub 保存配置ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 保存配置ToolStripMenuItem.Click
        On Error Resume Next
        ' Clearing the current cell ends any edit in progress before the grid is read into the
        ' setting.
        RowMergeView1.CurrentCell = Nothing
        Dim setting As New TemplateSettingV2()
        setting.Name = InputBox(Lan.GetText("macromag70"), Lan.GetText("finmagpic21"))
        ' An empty name, which is also what the prompt returns on cancel, stops the save.
        If setting.Name = "" Then Exit Sub
        SaveSetting(setting)

        ' Stored settings are reloaded before the new item is added, so AddItem checks against the
        ' current stored list.
        TemplateSettingMagV2.LoadSetting()
        Dim msg = TemplateSettingMagV2.AddItem(setting)
        If Not msg = String.Empty Then
            CommHelper.MSGTT(CStr(ResText.FormatArray(Lan.GetText("macromag71"), "", msg)), MsgBoxStyle.OkOnly, "FFCell小助手")
        Else
            ' Settings are written only when AddItem returns an empty message; otherwise that
            ' message is shown and nothing is saved.
            TemplateSettingMagV2.SaveSettings()
            CommHelper.MSGTT(Lan.GetText("macromag72"), MsgBoxStyle.OkOnly, "FFCell小助手")
        End If
    End Sub

    '' 保存配置到本地
    Private Sub 保存配置到本地ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 保存配置到本地ToolStripMenuItem.Click
        SaveConfigerToFolder()
    End Sub

End Class
End Namespace
