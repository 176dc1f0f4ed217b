''' <summary>
''' Works as a drop-down checklist: the button toggles the control's height between
''' MinimumSize.Height and ExpandSize to show or hide the tree, and on collapse writes the
''' checked-leaf count into the text box. Check changes cascade through the tree in both directions.
''' Checking or unchecking a node pushes that state down to its leaves. The node's immediate parent
''' then becomes checked when all its children are checked, and unchecked when none are. A shared
''' flag keeps the AfterCheck events raised by these cascades from cascading again.
''' </summary>
Public Class ComBoxCheckTree


    ''' <summary>
    ''' Height in pixels used when expanded.
    ''' </summary>
    Private mExpandSize As Integer = 245

    Property ExpandSize() As Integer
        Get
            Return Me.mExpandSize
        End Get
        Set(ByVal value As Integer)
            Me.mExpandSize = value
        End Set
    End Property
    Function IsExpand() As Boolean
        ' Any height other than the minimum counts as expanded, including one set from outside.
        If Me.Size.Height = Me.MinimumSize.Height Then
            Return False
        Else
            Return True
        End If

    End Function
    Sub Expand()
        Me.Size = New Size(Me.Size.Width, ExpandSize)
    End Sub
    Sub UnExpand()
        Me.Size = New Size(Me.Size.Width, Me.MinimumSize.Height)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Only the collapse path refreshes the count, so the text can be stale while the tree is
        ' open.
        If IsExpand() Then
            UnExpand()
            Button1.Text = "▼"
            '显示已选个数
            TextBox1.Text = "选中" & CheckNodesChecked(Me.TreeView1) & "项"
        Else
            Expand()
            Button1.Text = "▲"
        End If
    End Sub

    ''' <summary>
    ''' False while the handler is itself changing Checked, so the nested AfterCheck events skip
    ''' both blocks.
    ''' </summary>
    Private TreeView1_AfterCheck_Flag As Boolean = True
    Private Sub TreeView1_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterCheck
        '选中父节点，所有子节点都选中
        If e.Node.Nodes.Count > 0 And TreeView1_AfterCheck_Flag Then
            TreeView1_AfterCheck_Flag = False
            NodeChildrenChecked(e.Node, e.Node.Checked)
            TreeView1_AfterCheck_Flag = True
        End If

        '不选中子节点，所有父节点都不选中
        If TreeView1_AfterCheck_Flag Then
            TreeView1_AfterCheck_Flag = False
            If Not (e.Node.Parent Is Nothing) Then
                ' Only the immediate parent is re-evaluated, because the flag is still false
                ' during that parent's own AfterCheck.
                CheckParentNeedChecked(e.Node.Parent)
            End If
            TreeView1_AfterCheck_Flag = True
        End If

    End Sub
    Private Sub NodeChildrenChecked(ByVal _node As TreeNode, ByVal _checked As Boolean)
        ' Only leaves receive the new state; interior nodes below the top node are passed through,
        ' not set.
        If _node.Nodes.Count > 0 Then
            '如果节点下还有阶段的话
            '进行递归，思路与上部分代码相同
            For Each node As TreeNode In _node.Nodes
                NodeChildrenChecked(node, _checked)
            Next
        Else
            '如果没有子节点的话，当前节点就是叶子节点
            _node.Checked = _checked
        End If

    End Sub

    Private Sub CheckParentNeedChecked(treeNode As TreeNode)
        '如果节点没有子节点不再递归
        If treeNode.Nodes.Count = 0 Then
            Return
        End If
        ' Mixed children leave the parent as it is: with one checked and one unchecked child,
        ' neither loop changes it.
        Dim isAllCheck = True
        Dim isNullCheck = True

        '设置父节点全选
        For Each ChildNode As TreeNode In treeNode.Nodes
            If Not ChildNode.Checked Then
                isAllCheck = False
                Exit For
            End If
        Next
        If isAllCheck Then
            treeNode.Checked = True
        End If

        '设置父节点全不选
        For Each ChildNode As TreeNode In treeNode.Nodes
            If ChildNode.Checked Then
                isNullCheck = False
                Exit For
            End If
        Next
        If isNullCheck Then
            treeNode.Checked = False
        End If

    End Sub

    '统计当前节点的叶子节点（如果当前节点没有子节点的话，就返回自己），选中的节点个数
    Private Function CountChecked(ByVal _node As TreeNode)
        ' Counts checked leaves only: a parent with three leaves, two of them checked, gives 2
        ' whatever its own state.
        Dim count As Integer = 0
        If _node.Nodes.Count > 0 Then
            '如果节点下还有阶段的话
            '进行递归，思路与上部分代码相同
            For Each node As TreeNode In _node.Nodes
                count += CountChecked(node)
            Next
        Else
            '如果没有子节点的话，当前节点就是叶子节点
            If _node.Checked Then
                count += 1
            End If
        End If

        Return count
    End Function

    '统计TreeView中所有节点的叶子节点，选中的节点个数
    Private Function CheckNodesChecked(ByRef treeView As TreeView) As Integer
        Dim count As Integer = 0
        '对treeView选中节点个数进行统计
        For Each node As TreeNode In treeView.Nodes
            count += CountChecked(node)
        Next
        Return count
    End Function

    Function CheckedNotesCount() As Integer

        Return CheckNodesChecked(Me.TreeView1)

    End Function

End Class
