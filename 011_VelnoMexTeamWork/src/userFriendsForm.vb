' Shows the current user's friends as a tree of groups with friends beneath them, and lets the
' user add groups, move friends between groups, set note names, delete friends or groups, and
' filter the tree by a keyword. Root nodes are groups and their children are friends, each keyed
' by name; after a search, matching friends sit at root level with image index 25. Changes are
' sent to ServerHelp, and most handlers then call InitFriendsTreeView to rebuild the tree rather
' than edit nodes in place. Context-menu actions work on TreeView1.SelectedNode, which a
' right-click sets first.
Imports VelnoMex.Component
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Public Class userFriendsForm
    Dim mOSS As New OSSControl
    ''' <summary>
    ''' Filled on load from the server's user-info JSON; the shown code reads only its userName.
    ''' </summary>
    Dim userInfo As JObject
    Private Sub userFriendsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' The tree is loaded before the user info is read, so a failure in the user-info
            ' lookup still leaves the friends list shown; the Catch then leaves Label1 unchanged.
            InitFriendsTreeView()
            userInfo = JsonConvert.DeserializeObject(ServerHelp.GetUserInfo(Nothing)) '读取用户信息
            Label1.Text = userInfo.Item("userName")
        Catch ex As Exception

        End Try

    End Sub

    Public Sub InitFriendsTreeView()
        ' With Resume Next, an error while loading the tree still lets Waiter.CloseForm run, so
        ' the wait message is not left open.
        On Error Resume Next

        Waiter.ShowMsg("读取数据中...")
        TeamworkCommon.InitFriendsTreeView(TreeView1, ImageList1)
        TreeView1.ExpandAll()
        Waiter.CloseForm()
    End Sub

    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        If e.Button = MouseButtons.Right Then
            '获取鼠标位置
            Dim p As New Point(e.X, e.Y)
            '获取鼠标所在节点
            Dim node As TreeNode = TreeView1.GetNodeAt(p)
            ' Selecting the node under the pointer lets the context-menu handlers act on it; a
            ' right-click on empty space makes GetNodeAt return Nothing, which clears the
            ' selection, and those handlers then exit early.
            TreeView1.SelectedNode = node
        Else
        End If
    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        AddFriend()
    End Sub

    Private Sub AddFriend()
        FormMag.FormShow(Of AddFriendForm)(FormMag.mAddFriendForm)

    End Sub


    Private Sub 确定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 确定ToolStripMenuItem.Click
        On Error Resume Next
        Dim groupName = ToolStripTextBox1.Text
        ' The checks run in this order, so a duplicate name is reported first; any name over 20
        ' characters is refused, e.g. a 21-character name.
        If TreeView1.Nodes.ContainsKey(groupName) Then
            MsgBox("分组已存在，请重命名")
        ElseIf groupName.Trim = "" Then
            MsgBox("分组名为空，请重新输入")
        ElseIf groupName.Length > 20 Then
            MsgBox("分组过长，请重命名")
        Else
            ' The node is added before the server call and is removed again if AddGroup raises an
            ' error, so the tree only keeps groups the server accepted.
            TreeView1.Nodes.Add(groupName, groupName)
            Dim temp As JObject = New JObject
            ' A group is stored as a record with an empty friendName and relationship 0.
            temp.Add("userName", ServerHelp.GetuserName)
            temp.Add("friendName", "")
            temp.Add("friendGroup", groupName)
            temp.Add("relationship", 0)

            ' Resume Next may have left Err set by an earlier line, so clearing it here makes the
            ' check below reflect only AddGroup.
            Err.Clear()
            ServerHelp.AddGroup(temp)
            If Err.Number <> 0 Then
                TreeView1.Nodes.RemoveByKey(groupName)
                ' The text box keeps its text on failure so the user can edit and retry; it is
                ' emptied only on success.
                MsgBox(Err.Description)
            Else
                ToolStripTextBox1.Text = ""
            End If
        End If

    End Sub

    Private Sub 移动到分组ToolStripMenuItem_MouseEnter(sender As Object, e As EventArgs) Handles 移动到分组ToolStripMenuItem.MouseEnter
        Init分组列表()
    End Sub

    Private Sub Init分组列表()
        On Error Resume Next
        '获取分组列表

        ToolStripComboBox1.Items.Clear() '先清空

        ' Lists every root node's Name, which after a search includes friend results; the move
        ' handler filters those out.
        For index As Integer = 0 To TreeView1.Nodes.Count - 1
            ToolStripComboBox1.Items.Add(TreeView1.Nodes(index).Name)
        Next

        ' On an empty tree this assignment raises an error, which Resume Next skips.
        ToolStripComboBox1.SelectedIndex = 0
    End Sub

    '移动到分组
    Private Sub 确定ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 确定ToolStripMenuItem1.Click
        On Error Resume Next

        Dim node = TreeView1.SelectedNode
        If node Is Nothing Then Exit Sub
        Dim newGroupName As String = ToolStripComboBox1.SelectedItem
        ' A group name counts as valid only if it is a current root key and not a friend found by a
        ' search (image 25).
        If Not TreeView1.Nodes.ContainsKey(newGroupName) OrElse TreeView1.Nodes(newGroupName).ImageIndex = 25 Then
            MsgBox("不存在此分组，请重新打开我的好友或excel")
        Else
            ' Passing the node's Name lets oldGroupMembersToNewGroup decide whether a whole group
            ' or a single friend is moved; the tree is then rebuilt from the server.
            oldGroupMembersToNewGroup(node.Name, newGroupName)
            InitFriendsTreeView()
        End If

    End Sub

    Private Sub oldGroupMembersToNewGroup(oldGrooupName As String, newGroupName As String)
        On Error Resume Next
        Dim BoxRes As MsgBoxResult

        ' A name that is a root key is treated as a group: after confirmation, every direct child
        ' of the selected node is moved in one batch. Otherwise the selected node alone is moved,
        ' so callers must have that node selected.
        If (TreeView1.Nodes.ContainsKey(oldGrooupName)) Then
            Dim selectName As String = TreeView1.SelectedNode.Name

            BoxRes = MsgBox("是否将" & selectName & "分组的成员全部转移到" & newGroupName & "分组中？", vbOKCancel)
            If BoxRes = vbCancel Then Exit Sub
            If BoxRes = vbOK Then

                Dim friendList As New List(Of String)

                Dim node As TreeNode = TreeView1.SelectedNode
                For i = 0 To node.Nodes.Count - 1
                    friendList.Add(node.Nodes(i).Name)
                Next

                FriendMoveToGroup(friendList, newGroupName)
            End If
        Else
            Dim friendList As New List(Of String)
            friendList.Add(TreeView1.SelectedNode.Name)
            FriendMoveToGroup(friendList, newGroupName)
        End If

    End Sub

    '多元素移动分组
    Private Sub FriendMoveToGroup(friendsName As List(Of String), groupName As String)
        On Error Resume Next

        Dim metaArr As New JArray
        Dim action As String = "updateGroupName"

        Dim toGroup As String = groupName

        ' Builds one request object per friend, e.g. ["a","b"] to "Work" gives two updateGroupName
        ' objects; an empty list sends an empty array.
        For index As Integer = 0 To friendsName.Count - 1
            Dim tfname As String = friendsName(index)
            Dim tMeta As New JObject
            tMeta.Add("action", action)
            tMeta.Add("friendName", tfname)
            tMeta.Add("friendGroup", toGroup)
            metaArr.Add(tMeta)
        Next
        ServerHelp.UpdateFriendsMeta(metaArr)

        TreeView1.ExpandAll()

    End Sub

    Private Sub 删除分组ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除分组ToolStripMenuItem.Click
        On Error Resume Next
        Dim node = TreeView1.SelectedNode
        If node Is Nothing Then Exit Sub

        ' Only a real group at root level can be deleted; a friend or a search result is refused.
        If Not TreeView1.Nodes.ContainsKey(node.Name) OrElse node.ImageIndex = 25 Then
            MsgBox("选择的不是分组！")
        Else
            DeleteGroup(node.Name)
        End If
    End Sub

    Private Sub DeleteGroup(groupName As String)
        On Error Resume Next
        Dim BoxRes = MsgBox("删除分组后全部成员将移动到我的好友。", vbOKCancel)

        If BoxRes = vbCancel Then Exit Sub

        If BoxRes = vbOK Then
            ' The default group node "我的好友" is added locally if absent before the members are
            ' moved to it.
            If Not TreeView1.Nodes.ContainsKey("我的好友") Then
                TreeView1.Nodes.Add("我的好友", "我的好友")
            End If
            ' The user confirms twice, here and again inside oldGroupMembersToNewGroup; no call
            ' here removes the group record itself, only its members are moved before the tree is
            ' rebuilt.
            oldGroupMembersToNewGroup(groupName, "我的好友")
            InitFriendsTreeView()
        End If

    End Sub

    Private Sub 确定ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles 确定ToolStripMenuItem2.Click

        On Error Resume Next
        Dim friendNoteName As String = ToolStripTextBox2.Text

        If friendNoteName.Trim = "" Then
            MsgBox("备注名为空，请重新输入")
        ElseIf friendNoteName.Length > 20 Then
            MsgBox("备注名过长，请重新输入")
        Else
            Dim node = TreeView1.SelectedNode
            If node Is Nothing Then Exit Sub
            ' A root node is a group, so renaming is refused for it. Search results are root nodes
            ' too, but they are friends (image 25).
            If TreeView1.Nodes.ContainsKey(node.Name) AndAlso node.ImageIndex <> 25 Then
                MsgBox("不可选择分组，请单选用户")
            Else
                Dim friendList As New List(Of String)
                friendList.Add(TreeView1.SelectedNode.Name)
                UpdateFriendNoteName(friendList, friendNoteName)
                InitFriendsTreeView()
            End If

        End If

    End Sub

    Private Sub UpdateFriendNoteName(friendsName As List(Of String), friendNoteName As String)
        On Error Resume Next

        Dim metaArr As New JArray
        Dim action As String = "updateFriendNoteName"

        ' Every friend in the list receives the same note name, one updateFriendNoteName object
        ' each.
        For index As Integer = 0 To friendsName.Count - 1
            Dim tfname As String = friendsName(index)
            Dim tMeta As New JObject
            tMeta.Add("action", action)
            tMeta.Add("friendName", tfname)
            tMeta.Add("friendNoteName", friendNoteName)
            metaArr.Add(tMeta)
        Next
        ServerHelp.UpdateFriendsMeta(metaArr)

    End Sub

    Private Sub 删除好友ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除好友ToolStripMenuItem.Click
        On Error Resume Next
        Dim node = TreeView1.SelectedNode
        If node Is Nothing Then Exit Sub
        ' Deleting on a group node deletes every friend in that group. The group entry itself is
        ' not deleted here. A search result (image 25) is a friend at root level.
        If TreeView1.Nodes.ContainsKey(node.Name) AndAlso node.ImageIndex <> 25 Then
            Dim BoxRes = MsgBox("是否删除整个分组的好友", MsgBoxStyle.OkCancel)
            If BoxRes = vbCancel Then Exit Sub
            If BoxRes = vbOK Then
                Dim friendList As New JArray
                For index As Integer = 0 To node.Nodes.Count - 1
                    friendList.Add(node.Nodes(index).Name)
                Next
                ' Only the group's direct children are sent; an empty group sends an empty array.
                DeleteFriends(friendList)
            End If
        Else
            Dim friendList As New JArray
            friendList.Add(node.Name)
            DeleteFriends(friendList)
        End If

        ' Runs after either branch, but a cancel exits earlier and leaves the tree as it was.
        InitFriendsTreeView()
    End Sub

    Private Sub DeleteFriends(friendsName As JArray)
        ServerHelp.DeleteFriends(friendsName)
    End Sub

    Private Sub SearchNodes(nodes As TreeNodeCollection, keyword As String, newTree As TreeView)

        Try
            For Each node As TreeNode In nodes

                ' String.Contains is case-sensitive and ordinal, so "li" matches "Alice" but not
                ' "LI".
                If node.Text.Contains(keyword) Then
                    If node.Parent Is Nothing Then
                        ' A matching group is not copied; only its members are searched, and
                        ' Continue For stops them being searched a second time below.
                        SearchNodes(node.Nodes, keyword, newTree)
                        Continue For
                    Else
                        ' Matches are added at root level, so results lose their group parent.
                        ' The key (the friend's name), text and images are kept.
                        newTree.Nodes.Add(node.Name, node.Text, node.ImageIndex, node.SelectedImageIndex)
                        node.Expand()
                    End If
                End If

                ' Non-matching nodes are also descended into, so friends inside any group are
                ' searched, e.g. keyword "li" finds "Alice" under "Work" and lists it alone at
                ' root.
                SearchNodes(node.Nodes, keyword, newTree)
            Next
        Catch ex As Exception
            Console.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try
            ' The full tree is reloaded first so a new search covers all friends, not the results
            ' of the previous one; an empty keyword leaves that full tree shown.
            TreeView1.Nodes.Clear()
            TeamworkCommon.InitFriendsTreeView(TreeView1, ImageList1)
            If TextBox2.Text = "" Then Exit Sub

            ' Results are collected in a separate TreeView and copied back because a TreeNode can
            ' belong to only one tree, and TreeView1 is cleared in between.
            Dim searchTree As New TreeView

            SearchNodes(TreeView1.Nodes, TextBox2.Text, searchTree)

            TreeView1.Nodes.Clear()

            For Each sn As TreeNode In searchTree.Nodes
                CopyTreeViewData(sn, TreeView1.Nodes)
            Next
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Copies text, Name key and both image indexes, then recurses into children; no other node
    ''' properties are carried over.
    ''' </summary>
    Private Sub CopyTreeViewData(sourceNode As TreeNode, targetNode As TreeNodeCollection)

        Dim newNode As New TreeNode(sourceNode.Text)
        newNode.Name = sourceNode.Name
        newNode.ImageIndex = sourceNode.ImageIndex
        newNode.SelectedImageIndex = sourceNode.SelectedImageIndex
        targetNode.Add(newNode)

        ' 遍历子节点
        For Each childNode As TreeNode In sourceNode.Nodes
            CopyTreeViewData(childNode, newNode.Nodes)
        Next
    End Sub

    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        ' Clearing the search box restores the full, expanded friends tree.
        If TextBox2.Text = "" Then
            TreeView1.Nodes.Clear()
            InitFriendsTreeView()

        End If
    End Sub
End Class
