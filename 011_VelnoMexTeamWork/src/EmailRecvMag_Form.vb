' Lets the user maintain a list of mail recipients, each with a name, address and group, and
' exchange it with Excel worksheets. The list `mlst` is the shared state. Every add, edit, delete
' or import changes `mlst`, writes it back through `MailRecverHelper.WriteAllbSetting`, and then
' rebuilds first the group combo box and then the list view. Each list view row keeps its own
' `MailRecver` in `Tag`, so edit and delete act on that object directly. The two export buttons
' read the rows the list view currently shows, which follow the chosen group or the search text.
Imports VelnoMex.Component
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop

Public Class EmailRecvMag_Form
    ''' <summary>
    ''' Recipients as loaded from and saved to settings. The list view only shows a filtered view of
    ''' this list.
    ''' </summary>
    Private mlst As New List(Of MailRecver)
    ''' <summary>
    ''' Placeholder text in the search box. The focus handlers use it to tell the placeholder apart
    ''' from a real search.
    ''' </summary>
    Private Const SEARCH_TIP As String = "搜索.."
    Private Sub EmailRecvMag_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        On Error Resume Next
        With ListView1
            .View = View.Details
            .FullRowSelect = True
            .Columns.Add("姓名", 80)
            .Columns.Add("邮箱", 192)
            .Columns.Add("分组", 80)
        End With


        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(ComboBox1)

        ' Settings are loaded before the combo box is filled, because the group names come from
        ' the recipients.
        MailRecverHelper.ReadAllbSetting(mlst)
        '初始化组列表
        Call InitGroups("")
        '初始化组列表后刷新lv
        Call RefreshLv("全部")
        ' Enables each range box only while its matching check box is ticked.
        refreshUI()

    End Sub

    ''' <summary>
    ''' Rebuilds the combo box with "全部" first, "未分组" last and the other groups in between. Setting
    ''' `SelectedIndex` fires `ComboBox1_SelectedIndexChanged`, which refreshes the list view
    ''' itself. The `RefreshLv` call that callers make afterwards therefore repeats that refresh.
    ''' </summary>
    Private Sub InitGroups(Optional ByVal groupName As String = "")
        On Error Resume Next
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("全部")

        Dim glst = MailRecverHelper.GetGroupList(mlst)
        For Each itm In glst
            ' Skips both fixed entries, so a stored group with either name doesn't appear twice.
            If (itm <> "未分组" And itm <> "全部") Then ComboBox1.Items.Add(itm)
        Next

        '放置未分组
        ComboBox1.Items.Add("未分组")
        If groupName = "" Then
            ComboBox1.SelectedIndex = 0
        Else
            '解析当前组序号
            Dim lstIndex As Integer = 0
            ' Finds the previous selection by name. If that group no longer exists, for example
            ' after its last member was deleted, `lstIndex` stays 0 and "全部" is selected.
            For i = 0 To ComboBox1.Items.Count - 1
                If ComboBox1.Items(i) = groupName Then
                    lstIndex = i
                    Exit For
                End If
            Next
            ComboBox1.SelectedIndex = lstIndex
        End If

    End Sub

    ''' <summary>
    ''' 根据列表框选项刷新收件人列表
    ''' </summary>
    Private Sub RefreshLv(Optional ByVal groupName As String = "全部")
        On Error Resume Next
        ListView1.Items.Clear()
        If (groupName = "全部") Then
            For Each cow In mlst
                With ListView1.Items.Add(cow.name)
                    .Tag = cow
                    .SubItems.Add(cow.mail)
                    .SubItems.Add(cow.group)
                End With
            Next
        Else
            ' Recipients with an empty or Nothing group count as ungrouped. In VB, Nothing = "" is
            ' True, so imported rows with an empty group cell land here.
            If groupName = "未分组" Then
                For Each cow In mlst
                    If cow.group = "" Or cow.group = "未分组" Then
                        With ListView1.Items.Add(cow.name)
                            .Tag = cow
                            .SubItems.Add(cow.mail)
                            .SubItems.Add("未分组")
                        End With
                    End If
                Next
            Else
                For Each cow In mlst
                    If cow.group = groupName Then
                        With ListView1.Items.Add(cow.name)
                            .Tag = cow
                            .SubItems.Add(cow.mail)
                            .SubItems.Add(cow.group)
                        End With

                    End If
                Next
            End If

        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next
        ' The text of a DropDownList combo box is the selected group name, which is what
        ' `RefreshLv` filters on.
        Dim groupName = ComboBox1.Text
        Call RefreshLv(groupName)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        On Error Resume Next
        Dim frm As New MailRever_Form
        frm.isAddNew = True
        If frm.ShowDialog() = DialogResult.OK Then
            ' Only an OK result from the dialog changes the list, so cancelling leaves `mlst` and
            ' the saved settings untouched.
            mlst.Add(frm.recver)
            MailRecverHelper.WriteAllbSetting(mlst)
            Call InitGroups(ComboBox1.Text)
            Call RefreshLv(ComboBox1.Text)
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        On Error Resume Next
        ' Editing needs exactly one selected row, because the dialog edits a single recipient.
        If ListView1.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请选择一项", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        Dim name = ListView1.SelectedItems(0).Text
        Dim recver = TryCast(ListView1.SelectedItems(0).Tag, MailRecver)
        If IsNothing(recver) Then
            CommHelper.MSGTT("未能找到:" & name, MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        Dim frm As New MailRever_Form
        frm.isAddNew = False
        frm.recver = recver
        If frm.ShowDialog() = DialogResult.OK Then
            ' The old entry is removed and the edited one appended, so an edited recipient moves
            ' to the end of `mlst`.
            mlst.Remove(recver)
            mlst.Add(frm.recver)
            MailRecverHelper.WriteAllbSetting(mlst)
            Call InitGroups(ComboBox1.Text)
            Call RefreshLv(ComboBox1.Text)
        End If

    End Sub

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count <= 0 Then
            CommHelper.MSGTT("请至少选择一项", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If
        If CommHelper.MSGTT("确认删除选中项？", MsgBoxStyle.YesNo, "表格助手") = MsgBoxResult.No Then
            Exit Sub
        End If

        ' Each selected row carries its own entry of mlst in Tag.
        For Each Item In ListView1.SelectedItems
            Dim name = Item.Text
            Dim recver = TryCast(Item.Tag, MailRecver)
            If IsNothing(recver) Then
                CommHelper.MSGTT("未能找到:" & name, MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If
            mlst.Remove(recver)
        Next

        MailRecverHelper.WriteAllbSetting(mlst)
        Call InitGroups(ComboBox1.Text)
        Call RefreshLv(ComboBox1.Text)


    End Sub

    ''' <summary>
    ''' A double click opens the same edit flow, including the single-selection check.
    ''' </summary>
    Private Sub ListView1_DoubleClick(sender As Object, e As EventArgs) Handles ListView1.DoubleClick
        Me.btnEdit_Click(sender, e)
    End Sub



    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        On Error Resume Next
        ' Type 8 makes Excel's InputBox return a Range. On cancel it returns False instead, and
        ' the failed cast is skipped under Resume Next. `rng_input` then stays Nothing and the
        ' next line exits.
        Dim rng_input As Excel.Range = GLB.xlApp.InputBox("选择含有姓名、邮箱、组名的区域（三列）按顺序导入，可包含标题", "选择收件人所在区域", , , , , , 8)
        If IsNothing(rng_input) Then Exit Sub

        ' Clipping to the used range turns a whole-column selection into only the filled rows, so
        ' the loop doesn't walk about a million empty rows.
        rng_input = rng_input.Application.Intersect(rng_input.Worksheet.UsedRange, rng_input)
        If rng_input.Columns.Count <> 3 Then
            CommHelper.MSGTT("选区必须包含姓名、邮箱、组名，共三列", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If
        Dim cnt As Integer = 0
        For i = 1 To rng_input.Rows.Count
            Dim name As String = rng_input.Cells(i, 1).value
            Dim mail As String = rng_input.Cells(i, 2).value
            Dim group As String = rng_input.Cells(i, 3).value
            If name Is Nothing Or name = "" Then Continue For
            If mail Is Nothing Or mail = "" Then Continue For
            ' An address must contain "@" after its first character. "a@b" gives index 1 and is
            ' kept; "@b" (index 0) and text without "@" (index -1) are skipped. A header row whose
            ' mail cell has no "@" is dropped the same way.
            If mail.IndexOf("@") <= 0 Then Continue For

            Dim m As New MailRecver()
            m.name = name
            m.mail = mail
            m.group = group
            mlst.Add(m)
            cnt += 1
        Next

        ' Nothing is saved or redrawn when no row was accepted, but the count message is still
        ' shown.
        If cnt > 0 Then
            MailRecverHelper.WriteAllbSetting(mlst)
            Call InitGroups(ComboBox1.Text)
            Call RefreshLv(ComboBox1.Text)
        End If
        CommHelper.MSGTT("共导入" & cnt & "个收件人", MsgBoxStyle.OkOnly, "表格助手")

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Dim frm As New GroupMag_Form()
        frm.ShowDialog()

        ' The group dialog may change the stored recipients, so the list is reloaded and the view
        ' reset to "全部".
        MailRecverHelper.ReadAllbSetting(mlst)
        Call InitGroups("")
        '初始化组列表后刷新lv
        Call RefreshLv("全部")
    End Sub

    Private Sub btnExportMail_Click(sender As Object, e As EventArgs) Handles btnExportMail.Click
        On Error Resume Next
        Dim rng_name As Excel.Range = Textbox_rng1.GetRange()
        Dim needMatchName As Boolean = CheckBox1.Checked

        If needMatchName Then
            ' Clipping to the used range keeps the loop to filled rows of the name column.
            rng_name = rng_name.Application.Intersect(rng_name.Worksheet.UsedRange, rng_name)
            If IsNothing(rng_name) Then
                CommHelper.MSGTT("请先选择要匹配的姓名区域", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If
        End If

        If (ListView1.Items.Count <= 0) Then
            CommHelper.MSGTT("收件人列表不能为空", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        Dim rng_output As Excel.Range = GLB.xlApp.InputBox("选择一个起始单元格，用于存放邮箱", "存放位置", , , , , , 8)
        If IsNothing(rng_output) Then Exit Sub
        ' Only the top-left cell of the chosen range is used as the anchor for output.
        rng_output = rng_output.Cells(1, 1)

        ' Match mode writes each address on the same row offset as its name. With names in rows 1
        ' to 3 and only row 2 matched, only `Offset(1, 0)` is written, so unmatched rows stay
        ' blank.
        If needMatchName Then       '需要匹配姓名
            For i = 1 To rng_name.Rows.Count
                Dim name As String = rng_name.Cells(i, 1).value
                If name Is Nothing Or name = "" Then Continue For
                '查询匹配lv的名字
                For Each item As ListViewItem In ListView1.Items
                    If item.SubItems(0).Text = name Then
                        rng_output.Offset(i - 1, 0).value = item.SubItems(1).Text
                        Exit For
                    End If
                Next
            Next
        Else
            ' Without matching, the addresses of the shown rows are written straight down from the
            ' anchor.
            For i = 0 To ListView1.Items.Count - 1
                rng_output.Offset(i, 0).value = ListView1.Items(i).SubItems(1).Text
            Next
        End If

    End Sub

    Private Sub btnExportName_Click(sender As Object, e As EventArgs) Handles btnExportName.Click
        On Error Resume Next
        Dim rng_mail As Excel.Range = Textbox_rng2.GetRange()
        Dim needMatchMail As Boolean = CheckBox2.Checked

        If needMatchMail Then
            ' Same clipping as the name export, here applied to the address column that is
            ' matched.
            rng_mail = rng_mail.Application.Intersect(rng_mail.Worksheet.UsedRange, rng_mail)
            If IsNothing(rng_mail) Then
                CommHelper.MSGTT("请先选择要匹配的邮箱区域", MsgBoxStyle.OkOnly, "表格助手")
                Exit Sub
            End If
        End If

        If (ListView1.Items.Count <= 0) Then
            CommHelper.MSGTT("收件人列表不能为空", MsgBoxStyle.OkOnly, "表格助手")
            Exit Sub
        End If

        Dim rng_output As Excel.Range = GLB.xlApp.InputBox("选择一个起始单元格，用于存放姓名", "存放位置", , , , , , 8)
        If IsNothing(rng_output) Then Exit Sub
        rng_output = rng_output.Cells(1, 1)



        ' Mirrors the address export: each name lands on the row of its address, and addresses
        ' with no match leave their output cell unchanged.
        If needMatchMail Then       '需要匹配邮箱
            For i = 1 To rng_mail.Rows.Count
                Dim mail As String = rng_mail.Cells(i, 1).value
                If mail Is Nothing Or mail = "" Then Continue For
                '查询匹配lv的邮箱
                For Each item As ListViewItem In ListView1.Items
                    If item.SubItems(1).Text = mail Then
                        rng_output.Offset(i - 1, 0).value = item.SubItems(0).Text
                        Exit For
                    End If
                Next
            Next
        Else
            For i = 0 To ListView1.Items.Count - 1
                rng_output.Offset(i, 0).value = ListView1.Items(i).SubItems(0).Text
            Next
        End If
    End Sub

    ''' <summary>
    ''' Removing the placeholder fires `TextChanged` with an empty text. The explicit call also
    ''' refreshes when the box already held a real search.
    ''' </summary>
    Private Sub Txt_search_GotFocus(sender As Object, e As EventArgs) Handles Txt_search.GotFocus
        If Txt_search.Text = SEARCH_TIP Then Txt_search.Text = ""
        Call Txt_search_TextChanged(vbNull, EventArgs.Empty)
    End Sub

    Private Sub Txt_search_LostFocus(sender As Object, e As EventArgs) Handles Txt_search.LostFocus
        ' Putting the placeholder back fires `TextChanged`, which exits at the placeholder check
        ' and leaves the current rows shown.
        If Txt_search.Text = "" Then Txt_search.Text = SEARCH_TIP
    End Sub

    Private Sub Txt_search_TextChanged(sender As Object, e As EventArgs) Handles Txt_search.TextChanged
        On Error Resume Next
        If Txt_search.Text = "" Then
            Call RefreshLv(ComboBox1.Text)
        ElseIf Txt_search.Text.Trim() = SEARCH_TIP Then
            Exit Sub
        Else
            Call RefreshLvByKey(Txt_search.Text)
        End If
    End Sub

    ''' <summary>
    ''' Searches all of `mlst` whatever group is selected. VB `Like` with "*" on both sides matches
    ''' names that contain the text anywhere.
    ''' </summary>
    Private Sub RefreshLvByKey(ByVal searchTxt As String)
        On Error Resume Next
        ListView1.Items.Clear()

        For Each cow In mlst
            If cow.name Like "*" & searchTxt & "*" Then
                With ListView1.Items.Add(cow.name)
                    .Tag = cow
                    .SubItems.Add(cow.mail)
                    .SubItems.Add(cow.group)
                End With
            End If
        Next
    End Sub

    ''' <summary>
    ''' Called from both check box handlers and once at load, so each range box is usable only while
    ''' its match option is ticked.
    ''' </summary>
    Private Sub refreshUI()
        Textbox_rng1.Enabled = CheckBox1.Checked
        Textbox_rng2.Enabled = CheckBox2.Checked
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        Call refreshUI()
    End Sub

    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        Call refreshUI()
    End Sub
End Class
