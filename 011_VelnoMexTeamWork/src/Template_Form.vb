' Shows the templates kept by the Template module in a details list and lets the user open, add,
' delete, reorder or open the file of an entry. On load the columns are built, Template_Init loads
' the templates and RefreshLv_Item copies Template_GetList into rows. Each action on a selected
' row passes that row's text, the display name, to Template rather than its id. After a move or
' delete the list is saved with Template_SaveSetting and Template_RefreshUI is called, while after
' an add the list is reloaded with Template_Init.
Imports VelnoMex.Utils

Public Class Template_Form

    Private Sub Template_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitLv()
        Template.Template_Init()
        RefreshLv_Item()
    End Sub

    ''' <summary>
    ''' Clear removes columns too, so they are added again after it; ImageList_Icons is attached
    ''' here because each row later uses ImageIndex 1.
    ''' </summary>
    Private Sub InitLv()
        Lv_Item.FullRowSelect = True
        Lv_Item.GridLines = True
        Lv_Item.HideSelection = False
        With Lv_Item
            .View = View.Details
            .SmallImageList = ImageList_Icons
            .Clear()
            .View = View.Details
            .Columns.Add("名称", 120)
            .Columns.Add("文件路径", 200)
            .Columns.Add("表名", 100)
            .Columns.Add("区域", 150)
            .Items.Clear()
        End With
    End Sub

    Private Sub RefreshLv_Item(Optional ByVal foucsName As String = "")
        Lv_Item.Items.Clear()
        For Each item As Template.TmpltItem In Template.Template_GetList()
            ' The id becomes the row key and showName the visible text every handler later looks
            ' up by; ImageIndex below replaces the empty image key.
            Dim subItem = Lv_Item.Items.Add(item.id.ToString, item.showName, "")
            subItem.SubItems.Add(item.fp)
            subItem.SubItems.Add(item.sheetName)
            subItem.SubItems.Add(item.addr)
            subItem.ImageIndex = 1
            subItem = Nothing
        Next
        ' The first row is selected by default, which raises SelectedIndexChanged and so updates
        ' the toolbar buttons.
        If (Lv_Item.Items.Count > 0) Then
            Lv_Item.Items(0).Selected = True
        End If

        ' Passed after a move so the moved entry is selected again; rows are matched by display
        ' name.
        If (Not foucsName = "") Then
            For Each listItem As ListViewItem In Lv_Item.Items
                If listItem.Text = foucsName Then
                    listItem.Selected = True
                End If
            Next

        End If
    End Sub

    Private Sub UI_RefreshMenuBtn()
        ' Any failing assignment is skipped; zero or two selected rows both disable all five
        ' per-item buttons.
        On Error Resume Next

        If Lv_Item.SelectedItems.Count = 1 Then
            toolOpen.Enabled = True
            toolEdit.Enabled = True
            toolDel.Enabled = True
            toolDown.Enabled = True
            toolUp.Enabled = True
        Else
            toolOpen.Enabled = False
            toolEdit.Enabled = False
            toolDel.Enabled = False
            toolDown.Enabled = False
            toolUp.Enabled = False
        End If
    End Sub

    Private Sub Lv_Item_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Lv_Item.SelectedIndexChanged
        UI_RefreshMenuBtn()
    End Sub

    Private Sub Lv_Item_DoubleClick(sender As Object, e As EventArgs) Handles Lv_Item.DoubleClick
        toolOpen_Click(sender, e)
    End Sub

    Private Sub toolOpen_Click(sender As Object, e As EventArgs) Handles toolOpen.Click
        On Error Resume Next

        If Lv_Item.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请先选中一项!", MsgBoxStyle.OkOnly, "工具箱")
            Exit Sub
        End If

        Dim selectName = Lv_Item.SelectedItems(0).Text
        Template.btn_TemplateItem(selectName)
    End Sub

    Private Sub toolNew_Click(sender As Object, e As EventArgs) Handles toolNew.Click
        On Error Resume Next
        Dim TemplateItemNew As New TemplateItemAdd_Form()
        If TemplateItemNew.ShowDialog() = DialogResult.OK Then
            ' The add dialog saves to the registry; the list is read again from there.
            Template.Template_Init()
            RefreshLv_Item()
        End If
    End Sub

    Private Sub toolEdit_Click(sender As Object, e As EventArgs) Handles toolEdit.Click
        On Error Resume Next
    End Sub

    Private Sub toolUp_Click(sender As Object, e As EventArgs) Handles toolUp.Click
        ' No selection check here: the button is enabled only with exactly one row selected.
        ' toolUp passes False and toolDown True, and a False result skips the redraw and save.
        Dim selectName = Lv_Item.SelectedItems(0).Text
        If Template.Template_ItemUpDown(selectName, False) Then
            RefreshLv_Item(selectName)
            Template.Template_SaveSetting(Template.Template_GetList())
            Template.Template_RefreshUI()
        End If
    End Sub

    Private Sub toolDown_Click(sender As Object, e As EventArgs) Handles toolDown.Click
        Dim selectName = Lv_Item.SelectedItems(0).Text
        If Template.Template_ItemUpDown(selectName, True) Then
            RefreshLv_Item(selectName)
            Template.Template_SaveSetting(Template.Template_GetList())
            Template.Template_RefreshUI()
        End If
    End Sub

    Private Sub toolDel_Click(sender As Object, e As EventArgs) Handles toolDel.Click
        On Error Resume Next

        If Lv_Item.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请先选中一项!", MsgBoxStyle.OkOnly, "工具箱")
            Exit Sub
        End If

        Dim selectName = Lv_Item.SelectedItems(0).Text
        ' An unknown name ends the delete silently, without a message.
        Dim TI = Template.Template_GetTargetItem(selectName)
        If TI Is Nothing Then
            Exit Sub
        End If

        If CommHelper.MSGTT("确认删除:" & TI.showName, MsgBoxStyle.YesNo, "请确认") = MsgBoxResult.Yes Then
            ' The entry is removed from the list Template_GetList returns, then rows are rebuilt
            ' before that list is saved.
            Template.Template_GetList().Remove(TI)
            RefreshLv_Item()
            Template.Template_SaveSetting(Template.Template_GetList())
            Template.Template_RefreshUI()
        End If
    End Sub

    Private Sub tsOpen_Click(sender As Object, e As EventArgs) Handles tsOpen.Click
        toolOpen_Click(sender, EventArgs.Empty)
    End Sub

    Private Sub tsEdit_Click(sender As Object, e As EventArgs) Handles tsEdit.Click
        If Lv_Item.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请先选中一项!", MsgBoxStyle.OkOnly, "工具箱")
            Exit Sub
        End If
        Dim selectName = Lv_Item.SelectedItems(0).Text
        ' Unlike toolOpen, this opens the template's file through Template_OpenFile.
        Template.Template_OpenFile(selectName)
    End Sub

    Private Sub tsDel_Click(sender As Object, e As EventArgs) Handles tsDel.Click
        toolDel_Click(sender, EventArgs.Empty)
    End Sub

End Class
