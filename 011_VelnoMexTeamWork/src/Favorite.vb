' A Windows Forms window for browsing and editing the favorites kept by FavManager. The tree on
' the left has one root node with a child for each group, and the list on the right shows the
' items whose m_group equals the selected node's text. Every change to items or groups edits
' FavManager's in-memory lists, then calls WriteFavSetting2 and Fav_RefreshUI, and rebuilds the
' tree or list. The rebuild can pass a group name or item ID to select again afterwards. Items are
' keyed in the list by their numeric ID as a string, which the handlers turn back into an Integer
' with CInt.
Imports VelnoMex.Utils

Public Class Favorite

    Private Sub Favorite_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitTreeView()
        InitLv()
        ' Fav_Init runs after the controls are configured and before either refresh, because both
        ' refreshes read FavManager's group and item lists.
        FavManager.Fav_Init()
        ' The list is filled before the tree exists, so it uses the default root group.
        ' RefreshTree then selects the root, which raises AfterSelect and fills the list again.
        RefreshLv_Item()
        RefreshTree()
    End Sub

    Private Sub Favorite_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' 初始化TreeView
    ''' </summary>
    Public Sub InitTreeView()
        TreeView1.FullRowSelect = True
        TreeView1.ItemHeight = 32
        TreeView1.ShowLines = False
        TreeView1.ShowPlusMinus = False
        TreeView1.HideSelection = False
        TreeView1.ImageList = Me.ImageList1
        ' The tree stays empty until RefreshTree builds it.
        TreeView1.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' 初始化ListView
    ''' </summary>
    Public Sub InitLv()
        Lv_Item.FullRowSelect = True
        Lv_Item.GridLines = True
        Lv_Item.HideSelection = False
        With Lv_Item
            .View = View.Details
            .SmallImageList = ImageList_Icons
            ' Clear removes the columns as well as the items, so the three columns are added fresh
            ' and calling InitLv again does not duplicate them.
            .Clear()
            .View = View.Details
            .Columns.Add("名称", 140)
            .Columns.Add("类型", 80)
            .Columns.Add("路径", 350)
            .Items.Clear()
        End With
    End Sub

    ''' <summary>
    ''' 刷新树形的分组信息
    ''' </summary>
    Public Sub RefreshTree(Optional focusGroupName As String = "")
        ' The tree is rebuilt from scratch on every call. The root's text is the same string
        ' RefreshLv_Item falls back to and ContextMenuStripTree_Opening checks to block group
        ' commands on the root.
        Dim rootnode As New TreeNode()
        rootnode.Text = "收藏夹"
        rootnode.ImageIndex = 0
        rootnode.StateImageIndex = 0

        For Each grouplist_item As String In FavManager.Fav_GetGroupList
            Dim treenode As New TreeNode
            treenode.Text = grouplist_item
            treenode.ImageIndex = 1
            treenode.SelectedImageIndex = 1

            rootnode.Nodes.Add(treenode)
        Next

        TreeView1.Nodes.Clear()
        TreeView1.Nodes.Add(rootnode)
        TreeView1.ExpandAll()
        If TreeView1.Nodes.Count > 0 Then
            TreeView1.SelectedNode = TreeView1.Nodes(0)
        End If

        ' The search covers the root and its direct children. If several nodes match, the last one
        ' wins, and with no match the root stays selected. For example, RefreshTree("A") after
        ' moving group A keeps A selected so it can be moved again.
        If focusGroupName <> "" Then
            For Each mainnode As TreeNode In TreeView1.Nodes
                If mainnode.Text = focusGroupName Then
                    TreeView1.SelectedNode = mainnode
                End If

                For Each childnode As TreeNode In mainnode.Nodes
                    If childnode.Text = focusGroupName Then
                        TreeView1.SelectedNode = childnode
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' 刷新右侧的收藏项列表
    ''' </summary>
    Public Sub RefreshLv_Item(Optional foucsID As String = "")
        ' The list shows only items whose m_group equals this text. Selecting the root therefore
        ' shows items whose group is literally the root's text.
        Dim targetGroupName As String = "收藏夹"

        If TreeView1.SelectedNode IsNot Nothing Then
            targetGroupName = TreeView1.SelectedNode.Text
        End If

        Lv_Item.Items.Clear()
        For Each mainItem As FavManager.FavItem In FavManager.Fav_GetFavList
            If mainItem.m_group <> targetGroupName Then
                Continue For
            Else
                ' The key is the item ID as a string. It comes back as ListViewItem.Name in the
                ' handlers and is what ContainsKey matches below.
                Dim ls As ListViewItem = Lv_Item.Items.Add(mainItem.m_ID.ToString(), mainItem.m_name, "")

                ls.SubItems.Add(mainItem.m_type)
                ls.SubItems.Add(mainItem.m_path)

                ' The icon is chosen in order: type folder gives index 0, an Excel path gives 1,
                ' and anything else gives 2, all in ImageList_Icons.
                If mainItem.m_type = "文件夹" Then
                    ls.ImageIndex = 0
                ElseIf FileHelper.IsExcelFile(mainItem.m_path) = True Then
                    ls.ImageIndex = 1
                Else
                    ls.ImageIndex = 2
                End If
                ls = Nothing
            End If
        Next

        ' The first item is selected by default. A focus ID that is not a key in the rebuilt list
        ' is ignored.
        If Lv_Item.Items.Count > 0 Then
            Lv_Item.Items(0).Selected = True
        End If

        If foucsID <> "" Then
            If Lv_Item.Items.ContainsKey(foucsID) Then
                Lv_Item.Items(foucsID).Selected = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' 刷新菜单按钮状态
    ''' </summary>
    Private Sub UI_RefreshMenuBtn()
        On Error Resume Next
        ' The buttons are enabled only with exactly one selection, the same condition the open,
        ' edit and delete handlers check before reading SelectedItems(0).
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

    ''' <summary>
    ''' Changing the group rebuilds the list, which also resets the selection, so the buttons are
    ''' updated afterwards.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        RefreshLv_Item()
        UI_RefreshMenuBtn()
    End Sub

    Private Sub Lv_Item_DoubleClick(sender As Object, e As EventArgs) Handles Lv_Item.DoubleClick
        toolOpen_Click(sender, e)
    End Sub

    Private Sub toolOpen_Click(sender As Object, e As EventArgs) Handles toolOpen.Click
        On Error Resume Next

        If Lv_Item.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请先选中一项!", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If

        Dim tid As String = Lv_Item.SelectedItems(0).Name

        ' If CInt or the lookup raises an error, On Error Resume Next moves on. A Nothing result
        ' ends the handler without a message.
        Dim tItem As FavManager.FavItem = FavManager.Fav_GetTargetItem(CInt(tid))
        If tItem Is Nothing Then
            Exit Sub
        End If

        FavManager.RunFav2(tItem.m_ID)
    End Sub

    Private Sub toolNew_Click(sender As Object, e As EventArgs) Handles toolNew.Click
        On Error Resume Next

        Dim fom As New FavEdit
        ' Zero is passed as the ID for a new item, in contrast to toolEdit_Click, which passes the
        ' selected item's ID.
        fom.m_id = 0

        ' Nothing is refreshed unless the dialog returns OK. The tree is rebuilt first, leaving
        ' the root selected, so the following list refresh shows the root's items.
        If fom.ShowDialog = DialogResult.OK Then
            RefreshTree()
            RefreshLv_Item()
        End If
    End Sub

    Private Sub toolEdit_Click(sender As Object, e As EventArgs) Handles toolEdit.Click
        On Error Resume Next
        If Lv_Item.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请先选中一项!", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If

        Dim tid As String = Lv_Item.SelectedItems(0).Name

        Dim tItem As FavManager.FavItem = FavManager.Fav_GetTargetItem(CInt(tid))
        If tItem Is Nothing Then
            Exit Sub
        End If

        Dim fom As New FavEdit
        fom.m_id = CInt(tid)   '传递菜单Id给编辑窗口，标示是新建还是编辑

        If fom.ShowDialog = DialogResult.OK Then
            RefreshTree()
            RefreshLv_Item()
        End If
    End Sub

    Private Sub toolUp_Click(sender As Object, e As EventArgs) Handles toolUp.Click
        ' No selection check or error handler here, so this depends on the button being enabled
        ' only while exactly one item is selected.
        Dim tid As String = Lv_Item.SelectedItems(0).Name
        ' False asks for a move up and True for a move down. Only when the move succeeds is the
        ' list rebuilt with the same ID selected, the settings saved and the other UI refreshed.
        If FavManager.Fav_ItemUpDown(tid, False) = True Then
            RefreshLv_Item(tid)
            FavManager.WriteFavSetting2()
            FavManager.Fav_RefreshUI()
        End If
    End Sub

    Private Sub toolDown_Click(sender As Object, e As EventArgs) Handles toolDown.Click
        ' Same as toolUp_Click, with True passed for a move downward.
        Dim tid As String = Lv_Item.SelectedItems(0).Name
        If FavManager.Fav_ItemUpDown(tid, True) = True Then
            RefreshLv_Item(tid)
            FavManager.WriteFavSetting2()
            FavManager.Fav_RefreshUI()
        End If
    End Sub

    Private Sub toolDel_Click(sender As Object, e As EventArgs) Handles toolDel.Click
        On Error Resume Next
        If Lv_Item.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请先选中一项!", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If

        Dim tid As String = Lv_Item.SelectedItems(0).Name

        Dim tItem As FavManager.FavItem = FavManager.Fav_GetTargetItem(CInt(tid))
        If tItem Is Nothing Then
            Exit Sub
        End If

        ' Nothing is removed unless the user answers Yes to the confirmation.
        If CommHelper.MSGTT("确认删除:" & tItem.m_name, MsgBoxStyle.YesNo, "请确认") = vbYes Then
            FavManager.Fav_GetFavList.Remove(tItem) '仅仅在内存列表中删除，需要写回文件保存
            RefreshLv_Item()
            ' Writing the settings persists the removal made in memory above.
            FavManager.WriteFavSetting2()
            FavManager.Fav_RefreshUI()
        End If
    End Sub

    Private Sub tsOpen_Click(sender As Object, e As EventArgs) Handles tsOpen.Click
        ' The context-menu commands reuse the toolbar handlers, including their single-selection
        ' checks.
        toolOpen_Click(sender, EventArgs.Empty)
    End Sub

    Private Sub tsEdit_Click(sender As Object, e As EventArgs) Handles tsEdit.Click
        toolEdit_Click(sender, EventArgs.Empty)
    End Sub

    Private Sub tsDel_Click(sender As Object, e As EventArgs) Handles tsDel.Click
        toolDel_Click(sender, EventArgs.Empty)
    End Sub

    Private Sub 删除分组ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除分组ToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' The node text is the group name. The root's commands are disabled when the menu opens,
        ' so this is normally a real group.
        Dim groupname As String = TreeView1.SelectedNode.Text

        '查看分组下面是否有子元素了
        Dim groupitem_count As Integer = 0

        ' Items in the group are counted, and deletion is refused if any exist, so no item is left
        ' pointing at a group that is gone.
        For Each ls As FavManager.FavItem In FavManager.Fav_GetFavList
            If ls.m_group = groupname Then
                groupitem_count += 1
            End If
        Next

        If groupitem_count > 0 Then
            CommHelper.MSGTT("无法删除！此分组下还有收藏项。", MsgBoxStyle.OkOnly, "示例助手")
            Exit Sub
        End If

        FavManager.Fav_GetGroupList.Remove(groupname)
        FavManager.WriteFavSetting2()
        ' The tree is rebuilt without a focus name, so the root becomes selected.
        RefreshTree()
        FavManager.Fav_RefreshUI()

    End Sub

    Private Sub 重命名分组ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 重命名分组ToolStripMenuItem.Click
        '弹出一个窗体
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        Dim groupname As String = TreeView1.SelectedNode.Text

        ' m_isAdd False opens the dialog in rename mode, and the old name is preloaded as its
        ' starting value.
        Dim newform As New FavAddGroup_Form
        newform.m_isAdd = False
        newform.m_NewGroupName = groupname  '借个默认值，把旧名字带过去

        If newform.ShowDialog <> DialogResult.OK Then
            Exit Sub
        End If

        Dim groupnewName As String = newform.m_NewGroupName

        ' Every matching entry in the group list is renamed, then every item's m_group. For
        ' example, renaming Work to Office changes the group entry and each item whose group was
        ' Work.
        With FavManager.Fav_GetGroupList
            For ii As Integer = 0 To .Count - 1
                If .Item(ii) = groupname Then
                    .Item(ii) = groupnewName
                End If
            Next
        End With

        For Each ls As FavManager.FavItem In FavManager.Fav_GetFavList
            If ls.m_group = groupname Then
                ls.m_group = groupnewName
            End If
        Next

        FavManager.WriteFavSetting2()
        ' The tree is rebuilt without a focus name, so the root is selected rather than the
        ' renamed group.
        RefreshTree()
        FavManager.Fav_RefreshUI()

    End Sub

    Private Sub 新建分组ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 新建分组ToolStripMenuItem.Click
        '弹出一个窗体
        Dim newGroupName As String
        ' The dialog is disposed by Using, so the new name is copied out before the block ends.
        Using newform As New FavAddGroup_Form
            If newform.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
            newGroupName = newform.m_NewGroupName
        End Using

        FavManager.Fav_GetGroupList.Add(newGroupName)
        '开始保存分组信息
        FavManager.WriteFavSetting2()
        RefreshTree()
        FavManager.Fav_RefreshUI()


    End Sub

    Private Sub ContextMenuStripTree_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripTree.Opening
        ' With no node selected, the items keep whatever enabled state they had before.
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If TreeView1.SelectedNode.Text = "收藏夹" Then
            重命名分组ToolStripMenuItem.Enabled = False
            删除分组ToolStripMenuItem.Enabled = False
            上移ToolStripMenuItem.Enabled = False
            下移ToolStripMenuItem.Enabled = False
        Else
            重命名分组ToolStripMenuItem.Enabled = True
            删除分组ToolStripMenuItem.Enabled = True
            上移ToolStripMenuItem.Enabled = True
            下移ToolStripMenuItem.Enabled = True

        End If

    End Sub

    Private Sub 上移ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 上移ToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If

        Dim groupname As String = TreeView1.SelectedNode.Text

        ' Only when FavManager reports a move is the tree rebuilt with the group reselected, then
        ' saved and the other UI refreshed.
        If FavManager.Fav_GroupUpDown(groupname, False) = True Then
            RefreshTree(groupname)
            FavManager.WriteFavSetting2()
            FavManager.Fav_RefreshUI()
        End If
    End Sub

    Private Sub 下移ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 下移ToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If

        Dim groupname As String = TreeView1.SelectedNode.Text

        ' Same as the move-up handler, with True passed to move the group downward.
        If FavManager.Fav_GroupUpDown(groupname, True) = True Then
            RefreshTree(groupname)
            FavManager.WriteFavSetting2()
            FavManager.Fav_RefreshUI()
        End If
    End Sub
End Class
