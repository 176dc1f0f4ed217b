' Lets the user browse, search and run the functions loaded from XML into FunctionsMag.FunLst. The
' left list shows the function groups and the right list shows matching functions with their
' hotkeys. The Shown handler must load the functions before it initializes and fills both lists.
' Each row's Tag holds "buttonID,action", which the run and help handlers split again. Group
' clicks, searches and hotkey edits all rebuild the right list from FunList.
Imports VelnoMex.Constant
Imports VelnoMex.Utils

Public Class FuntionSearch_Form

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any error from SetExclude is ignored, so the form still loads.
        On Error Resume Next
        UserFormSettingMag.SetExclude(Me)
    End Sub

    Private Sub FuntionSearch_Form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' On a load failure the handler returns before the columns are added, so both lists stay
        ' empty.
        If FunctionsMag.ReadFunsFromXml() = False Then
            CommHelper.MSGTT("加载功能项失败", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ListView_Initialize()
        ListView1_Fill()
        ListView2_Fill_andShow()
    End Sub


    ''' <summary>
    ''' Adds the columns, so it runs only once; a second call would add duplicate columns.
    ''' </summary>
    Private Sub ListView_Initialize()
        '分组树
        Me.ListView1.Columns.Add("功能组", 120) '添加一个列，(标题, 宽度)
        Me.ListView1.FullRowSelect = True  '是否可以选择行
        Me.ListView1.HeaderStyle = ColumnHeaderStyle.Nonclickable   '列头样式  
        Me.ListView1.SmallImageList = Me.ImageList1  ' 设置小图标

        '功能列表
        Me.ListView2.Columns.Add("功能项", 200)
        Me.ListView2.Columns.Add("位置", 250)
        Me.ListView2.Columns.Add("描述", 260)
        Me.ListView2.Columns.Add("快捷键", 70)
        Me.ListView2.GridLines = True '显示行列边框
        Me.ListView2.FullRowSelect = True  '是否可以选择行
        Me.ListView2.HeaderStyle = ColumnHeaderStyle.Nonclickable   '列头样式  
        Me.ListView2.SmallImageList = Me.ImageList1  ' 设置小图标

    End Sub


    Private Sub ListView1_Fill()
        '填充功能树
        '********************************************************************************
        Me.ListView1.Items.Add("全部", "蓝色文件夹.png")
        ' Keeps groups in order of first appearance, e.g. groups A, B, A give the rows 全部, A, B.
        Dim groupSet As New HashSet(Of String) '统计获取功能组
        For Each f As FunItem In FunctionsMag.FunLst
            If groupSet.Contains(f.groupName) = False Then
                groupSet.Add(f.groupName)
                Dim item As New ListViewItem(f.groupName)
                item.ImageKey = "蓝色文件夹.png"
                Me.ListView1.Items.Add(item)
            End If
        Next
    End Sub

    Private Sub ListView2_Fill_andShow()
        '填充全部功能项
        Me.ListView2.Items.Clear()
        For Each f As FunItem In FunctionsMag.FunLst
            Add_ListView2_item(f)
        Next
    End Sub

    Private Sub Add_ListView2_item(f As FunItem)
        ' The sub-items match the column order (name, "tab|path", description, hotkey), and the
        ' hotkey starts empty.
        Dim item As New ListViewItem({f.funName, f.tabName & "|" & f.path, f.info, ""})
        'set hotkey
        For i = 0 To FunctionsMag.HotkeyList.Count - 1
            ' If several hotkey entries share this buttonId, the last match wins.
            If f.buttonID = FunctionsMag.HotkeyList(i).buttonId Then
                item.SubItems(3).Text = FunctionsMag.HotkeyList(i).keyText
            End If
        Next

        ' Comma-joined so that ExecFun_byTab_andGroup_BtnName and the help handler can take
        ' buttonID from part 0.
        item.Tag = f.buttonID & "," & f.action

        item.ImageKey = "应用.png"
        Me.ListView2.Items.Add(item)
    End Sub


    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        '功能组鼠标事件   |  更新功能项
        If ListView1.SelectedItems.Count > 0 Then
            Me.ListView2.Items.Clear()

            Dim item = ListView1.SelectedItems(0)
            Dim groupName = item.Text
            ' 全部 is the row added first by ListView1_Fill and shows every function.
            If groupName = "全部" Then
                ListView2_Fill_andShow()
            Else
                For Each f As FunItem In FunctionsMag.FunLst
                    If f.groupName = groupName Then
                        Add_ListView2_item(f)
                    End If
                Next
            End If

        End If
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        '枚举查找
        Dim inputText = TextBox1.Text.Trim()
        If inputText = "" Then
            ListView2_Fill_andShow()
            Exit Sub
        End If
        Me.ListView2.Items.Clear()

        For Each f As FunItem In FunctionsMag.FunLst
            ' Matches a case-sensitive substring of the function name only, e.g. "ab" matches
            ' "tabs" but not "Abc".
            If f.funName.Contains(inputText) Then
                Add_ListView2_item(f)
            End If
        Next

    End Sub


    Private Sub ExecFun_byTab_andGroup_BtnName()
        '双击执行目标功能
        If ListView2.SelectedItems.Count > 0 Then

            Dim Item As ListViewItem = ListView2.SelectedItems.Item(0)

            If Item.Tag Is Nothing Then
                CommHelper.MSGTT("未设置标签!", MsgBoxStyle.OkOnly)
            End If
            Dim tagStr As String = Item.Tag
            ' Part 0 is the buttonID and part 1 the action, in the order Add_ListView2_item wrote
            ' them.
            Dim tagS As String() = tagStr.Split(",")

            Dim buttonID As String = tagS(0)
            Dim action As String = tagS(1)

            FunctionsMag.ExcuteFunction(buttonID, action)
        End If
    End Sub

    Private Sub 执行ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 执行ToolStripMenuItem.Click
        ExecFun_byTab_andGroup_BtnName()
    End Sub

    Private Sub ListView2_DoubleClick(sender As Object, e As EventArgs) Handles ListView2.DoubleClick
        '双击执行目标功能
        ExecFun_byTab_andGroup_BtnName()
    End Sub

    Private Sub 快捷键ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 快捷键ToolStripMenuItem.Click
        If Me.ListView2.SelectedItems.Count > 0 Then
            Dim targetItem = ListView2.SelectedItems(0)
            Dim funName = targetItem.Text
            Dim keyStr = targetItem.SubItems(3).Text

            ' Passes the row's current hotkey text; a True result reloads the hotkeys and rebuilds
            ' the full list, which drops any group or search filter.
            If HotKeyManagr.ShowEditHotkeyDialog(funName, keyStr) Then
                FunctionsMag.ReadHotKeyConfig()
                ListView2_Fill_andShow()
            End If
        End If
    End Sub

    Private Sub 帮助文档ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 帮助文档ToolStripMenuItem.Click
        '帮助文档
        If ListView2.SelectedItems.Count > 0 Then
            Dim targetItem = ListView2.SelectedItems(0)
            If targetItem.Tag IsNot Nothing Then
                Dim tagStr As String = targetItem.Tag
                Dim tagS As String() = tagStr.Split(",")

                ' Only the buttonID is needed to look up the help link.
                Dim buttonID As String = tagS(0)

                Try
                    Dim lk = Tip.GetHelpUrl_ByControlID(buttonID)
                    If lk = "" Then
                        CommHelper.MSGTT("未获取到帮助文档", MsgBoxStyle.Information)
                    Else
                        ' Opens the link with the system's default handler; any exception is
                        ' caught below and shown as a message.
                        System.Diagnostics.Process.Start(lk)
                    End If
                Catch ex As Exception
                    CommHelper.MSGTT("打开帮助文档失败：" & ex.Message, MsgBoxStyle.OkOnly)

                End Try
            Else
                CommHelper.MSGTT("未获取到帮助文档", MsgBoxStyle.OkOnly)
            End If
        End If
    End Sub
End Class
