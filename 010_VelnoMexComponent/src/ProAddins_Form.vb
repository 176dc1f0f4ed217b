' Hosts a window for turning add-ins and tools on and off: a tree of groups on the left and, on
' the right, either a membership panel or one item control per entry of the shared g_SoftItems
' list. On load, the tree is built and the group named by FocusGroupName is selected. Install
' flags are then read into each item, and ShowItems fills the panel for that group. An item's
' button routes back to ButtonInstall_Click or ButtonInstall_Click_ToolItem, which change the
' installed state and call RefreshItem so only that item's control redraws. The membership panel's
' button writes the same flag for every inner item at once.
Imports System.IO
Imports VelnoMex.Component.PanelScorllTest
Imports VelnoMex.Constant
Imports VelnoMex.Res
Imports VelnoMex.Component.My.Resources
Imports VelnoMex.Utils

Public Class ProAddins_Form
    Inherits MyForm

    ''' <summary>
    ''' Group or subgroup to preselect when the form loads; RefreshTree matches it against the text
    ''' of root nodes and of their children, so set it before the form is shown.
    ''' </summary>
    Public Property FocusGroupName As String = MulLang.会员介绍
    Private Sub Professions_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        ' The order matters: ShowItems is called last, after ReadAllItemsSetting, so the item
        ' controls are built from freshly read install flags rather than from whatever the flags
        ' held before loading.
        InitTreeView()
        initVipPanel()
        RefreshTree(FocusGroupName)
        ReadAllItemsSetting()
        ShowItems()


        PanelScrollHelper.InitializePanelScroll(FlowLayoutPanel1)

    End Sub


    ' 鼠标滚轮事件，实现向上向下一次的鼠标滚轮动作只滚动一行
    Private Sub Form_MouseWheel(ByVal sender As Object, e As MouseEventArgs)

        Dim mousePoint As System.Drawing.Point = New System.Drawing.Point(e.X, e.Y)

        ' Adding the form's location turns the event's client coordinates into approximate screen
        ' coordinates, so they can be compared with the panel's screen rectangle.
        mousePoint.Offset(Me.Location.X, Me.Location.Y)
        If Not FlowLayoutPanel1.RectangleToScreen(FlowLayoutPanel1.DisplayRectangle).Contains(mousePoint) Then
            Return
        End If
        ' Moves the view by the wheel delta in pixels: with the scroll value at 240 and a delta of
        ' 120 (one notch up), the new position is 120; a notch down (delta -120) gives 360.
        FlowLayoutPanel1.AutoScrollPosition = New Drawing.Point(0, FlowLayoutPanel1.VerticalScroll.Value - e.Delta)

    End Sub

    Public Sub InitTreeView()

        TreeView1.FullRowSelect = True
        TreeView1.ItemHeight = 32
        TreeView1.ShowLines = False
        TreeView1.ShowPlusMinus = False
        '当焦点离开树视图控件时仍然显示所选节点(默认情况不显示)
        TreeView1.HideSelection = False
        TreeView1.ImageList = ImageList1

        TreeView1.Nodes.Clear()

    End Sub


    Private Sub RefreshTree(Optional focusGroupName As String = "")
        ' Rebuilds from scratch every time: three root groups, with seven fixed subgroups under
        ' the second; the node texts must equal the appClass values of items for ShowItems to find
        ' them.
        TreeView1.Nodes.Clear()

        Dim treenode1 As TreeNode
        Dim treenodeGroup As TreeNode
        treenodeGroup = New TreeNode()

        treenodeGroup.Text = MulLang.会员介绍
        treenodeGroup.ImageIndex = 0
        treenodeGroup.StateImageIndex = 0
        TreeView1.Nodes.Add(treenodeGroup)

        treenodeGroup = New TreeNode()

        treenodeGroup.Text = MulLang.会员工具
        treenodeGroup.ImageIndex = 0
        treenodeGroup.StateImageIndex = 0
        TreeView1.Nodes.Add(treenodeGroup)
        treenode1 = New TreeNode()
        treenode1.Text = MulLang.方方格子
        treenode1.ImageIndex = 1
        treenode1.SelectedImageIndex = 1
        treenodeGroup.Nodes.Add(treenode1)
        treenode1 = New TreeNode()
        treenode1.Text = MulLang.DIY工具箱
        treenode1.ImageIndex = 1
        treenode1.SelectedImageIndex = 1
        treenodeGroup.Nodes.Add(treenode1)
        treenode1 = New TreeNode()
        treenode1.Text = "AI工具箱"
        treenode1.ImageIndex = 1
        treenode1.SelectedImageIndex = 1
        treenodeGroup.Nodes.Add(treenode1)
        treenode1 = New TreeNode()
        treenode1.Text = MulLang.公式向导
        treenode1.ImageIndex = 1
        treenode1.SelectedImageIndex = 1
        treenodeGroup.Nodes.Add(treenode1)
        treenode1 = New TreeNode()
        treenode1.Text = MulLang.财务审计
        treenode1.ImageIndex = 1
        treenode1.SelectedImageIndex = 1
        treenodeGroup.Nodes.Add(treenode1)
        treenode1 = New TreeNode()
        treenode1.Text = MulLang.图片工具
        treenode1.ImageIndex = 1
        treenode1.SelectedImageIndex = 1
        treenodeGroup.Nodes.Add(treenode1)
        treenode1 = New TreeNode()
        treenode1.Text = MulLang.协作
        treenode1.ImageIndex = 1
        treenode1.SelectedImageIndex = 1
        treenodeGroup.Nodes.Add(treenode1)
        treenodeGroup = New TreeNode()
        treenodeGroup.Text = MulLang.效率工具
        treenodeGroup.ImageIndex = 0
        treenodeGroup.StateImageIndex = 0
        TreeView1.Nodes.Add(treenodeGroup)



        TreeView1.ExpandAll()
        If TreeView1.Nodes.Count > 0 Then
            ' The first root is the default selection; a matching focusGroupName below overrides
            ' it.
            TreeView1.SelectedNode = TreeView1.Nodes(0)

        End If

        ' The loop does not stop at a match, so if several nodes share the name, the last one
        ' visited (children after their parent) stays selected.
        If focusGroupName <> "" Then
            For Each t As TreeNode In TreeView1.Nodes
                If t.Text = focusGroupName Then
                    TreeView1.SelectedNode = t

                End If
                For Each cc As TreeNode In t.Nodes
                    If cc.Text = focusGroupName Then
                        TreeView1.SelectedNode = cc
                    End If
                Next

            Next

        End If

    End Sub

    Public Sub ShowItems()
        ' With no selected node, the panel falls back to the full tool group.
        Dim sGroup As String = MulLang.会员工具
        If TreeView1.SelectedNode IsNot Nothing Then
            sGroup = TreeView1.SelectedNode.Text
        End If
        FlowLayoutPanel1.Controls.Clear()
        FlowLayoutPanel1.Visible = True
        PanelVIP.Visible = False

        ' The node text picks the view: the membership group shows PanelVIP; MulLang.会员工具 lists
        ' every item not in the MulLang.效率工具 class; MulLang.效率工具 uses Ctl_ToolItem controls with
        ' their own click handler; any other text lists items whose appClass equals it.
        Select Case sGroup
            Case MulLang.会员介绍

                PanelVIP.Visible = True

                FlowLayoutPanel1.Visible = False

                ' PanelVIP takes the place of the hidden list panel by taking its width at the
                ' top-left corner.
                PanelVIP.Location = New Point(1, 1)
                PanelVIP.Width = FlowLayoutPanel1.Width


            Case MulLang.会员工具

                For Each itt In g_SoftItems
                    If itt.appClass <> MulLang.效率工具 Then
                        Dim it As New Ctl_SoftItem
                        it.si = itt
                        FlowLayoutPanel1.Controls.Add(it)
                        AddHandler it.ButtonInstall_Click, AddressOf ButtonInstall_Click
                    End If

                Next
            Case MulLang.效率工具

                For Each itt In g_SoftItems
                    If itt.appClass = sGroup Then
                        Dim it As New Ctl_ToolItem
                        it.si = itt
                        FlowLayoutPanel1.Controls.Add(it)
                        AddHandler it.ButtonInstall_Click, AddressOf ButtonInstall_Click_ToolItem
                    End If
                Next
            Case Else

                For Each itt In g_SoftItems
                    If itt.appClass = sGroup Then
                        Dim it As New Ctl_SoftItem
                        it.si = itt
                        FlowLayoutPanel1.Controls.Add(it)
                        AddHandler it.ButtonInstall_Click, AddressOf ButtonInstall_Click
                    End If
                Next

        End Select
    End Sub

    Public Sub RefreshItem(appName As String)

        ' Any error in a control's refresh is skipped, so one failing item cannot stop the handler
        ' that called this.
        On Error Resume Next

        ' Each loop refreshes only the first control of its type whose item has this appName; both
        ' types are searched because either kind may be on screen.
        For Each c As Control In FlowLayoutPanel1.Controls
            Dim c1 = TryCast(c, Ctl_SoftItem)
            If c1 IsNot Nothing AndAlso c1.si.appName = appName Then
                c1.RefreshUI()
                Exit For
            End If

        Next

        For Each c As Control In FlowLayoutPanel1.Controls
            Dim c1 = TryCast(c, Ctl_ToolItem)
            If c1 IsNot Nothing AndAlso c1.si.appName = appName Then
                c1.RefreshUI()
                Exit For
            End If

        Next

    End Sub

    Public Sub ReadAllItemsSetting()
        For Each itt In g_SoftItems
            ' Inner items keep their state through AppReg per app name; the flag passed in is
            ' forwarded to GetLocalIsInstalled unchanged.
            If itt.appIsInner Then
                Dim bCanColsed = False
                If itt.appGold = 0 Then bCanColsed = True
                ' Inside this branch appIsInner is True, so bCanColsed ends True for every item
                ' except VelnoMex_Finance. The appGold test does not change the result.
                If itt.appIsInner Then bCanColsed = True

                If itt.appName = "VelnoMex_Finance" Then
                    bCanColsed = False
                End If

                Dim x As New AppReg(itt.appName)
                itt.appIsInstalled = x.GetLocalIsInstalled(bCanColsed)
            Else
                ' Other items are checked as add-ins, and MulLang.效率工具 items are then checked
                ' again as tools, so the second check alone decides their flag.
                itt.appIsInstalled = ProAddinsHelper.isAddinOn(itt.appName)
                If itt.appClass = MulLang.效率工具 Then
                    itt.appIsInstalled = ProAddinsHelper.isToolIn(itt.appName)

                End If
            End If
        Next
    End Sub


    Private Sub ButtonInstall_Click_ToolItem(sender As Object, e As EventArgs)

        ' The item controls raise their click event with the app name as sender, and the lookup
        ' below depends on that string.
        Dim appName As String = sender
        Dim si As SoftItem = Nothing
        For Each itt In g_SoftItems
            If itt.appName = appName Then
                si = itt
                Exit For
            End If
        Next
        If si Is Nothing Then Return



        If (si.appIsInstalled) = True Then
            ' An installed tool is launched from <AppPath>/Tools/<appName>/<appName>.exe, so the
            ' download must unpack to that layout.
            System.Diagnostics.Process.Start(Path.Combine(GLB.AppPath, "Tools/" & si.appName, si.appName & ".exe"))
        Else
            SafetyHelper.AddSecurityControll2Folder(GLB.AppPath)
            Dim dlg = New SoftAppDownLoad_Form()
            dlg.UrlFp = si.downloadUrl
            dlg.AppTitle = si.appTitle
            dlg.ShowDialog()

            ' The flag is set only when the dialog reports success; closing or failing leaves the
            ' item shown as not installed.
            If dlg.IsInstallOK Then
                si.appIsInstalled = True
                RefreshItem(si.appName)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Splits on whichever of "/" or "\" comes last: "a/b\c.txt" has slashes at 1 and 3, giving
    ''' "c.txt". A path with no slash comes back whole, and one ending in a slash gives an empty
    ''' string.
    ''' </summary>
    Public Function getFileName(path As String) As String
        Dim fileName As String = String.Empty
        Dim slash1 As Integer = path.LastIndexOf("/") ' Linux, macOS, etc.
        Dim slash2 As Integer = path.LastIndexOf("\")  ' Windows

        Dim lastSlashIndex As Integer = Math.Max(slash1, slash2)

        If lastSlashIndex < 0 Then
            fileName = path
        Else
            fileName = path.Substring(lastSlashIndex + 1)
        End If

        Return fileName
    End Function

    ''' <summary>
    ''' Toggles an item: an installed one is removed, and one that is not installed is enabled or
    ''' downloaded. With On Error Resume Next, a failing step is skipped and the steps after it
    ''' still run.
    ''' </summary>
    Private Sub ButtonInstall_Click(sender As Object, e As EventArgs)

        On Error Resume Next

        Dim appName As String = sender
        Dim si As SoftItem = Nothing
        For Each itt In g_SoftItems
            If itt.appName = appName Then
                si = itt
                Exit For
            End If
        Next
        If si Is Nothing Then
            Return
        End If

        If (si.appIsInstalled) = True Then
            If (si.appIsInner) Then
                Dim x As New AppReg(si.appName)
                ' Inner items are turned off only by the stored flag, and the ribbon is then
                ' rebuilt so their controls go away.
                x.SetLocalIsInstalled(False)
                si.appIsInstalled = False
                RefreshItem(si.appName)

                lblStat.Text = I18n.Fmts(MulLang.提示__appTitle_已删除, "appTitle", si.appTitle)

                UI_RefreshInnerRibbon()
            Else
                ' StopAddin and StartAddin report success as the exact string "ok"; any other text
                ' is the message shown to the user.
                Dim bOK As String = ProAddinsHelper.StopAddin(si.appName)

                If bOK <> "ok" Then
                    lblStat.Text = bOK
                    MsgBox(bOK)
                Else
                    si.appIsInstalled = False
                    RefreshItem(si.appName)
                    lblStat.Text = I18n.Fmts(MulLang.提示__appTitle_已删除, "appTitle", si.appTitle)

                End If

            End If

        Else
            ' Runs before any enabling path, so the application folder is prepared before a
            ' registry flag is written or a download is unpacked.
            SafetyHelper.AddSecurityControll2Folder(GLB.AppPath)

            If si.appIsInner Then
                Dim x As New AppReg(si.appName)
                x.SetLocalIsInstalled(True)
                si.appIsInstalled = True
                RefreshItem(si.appName)
                UI_RefreshInnerRibbon()
                UI_ActiveTab(si.appName)

            Else
                ' The add-in's entry in the forbidden list is cleared first, so that StartAddin is
                ' not refused.
                ProAddinsHelper.DelForbiden(si.appName)
                Dim bOK As String = ProAddinsHelper.StartAddin(si.appName)

                If bOK <> "ok" Then
                    ' A failed start is taken to mean the add-in is missing: after a successful
                    ' download, the start is tried one more time, and only that result decides the
                    ' flag.
                    Dim dlg = New SoftAppDownLoad_Form()
                    dlg.UrlFp = si.downloadUrl
                    dlg.AppTitle = si.appTitle
                    dlg.ShowDialog()

                    If dlg.IsInstallOK Then
                        Dim bOK2 As String = ProAddinsHelper.StartAddin(si.appName)


                        If bOK2 <> "ok" Then
                            lblStat.Text = bOK2
                            MsgBox(bOK2)

                        Else
                            si.appIsInstalled = True
                            RefreshItem(si.appName)
                        End If

                    End If

                Else
                    si.appIsInstalled = True
                    RefreshItem(si.appName)


                End If
            End If


        End If

        ' The success message depends only on the final flag, so a failed or cancelled enable
        ' shows nothing here.
        If (si.appIsInstalled) = True Then
            Dim sDesc As String = ""

            If si.appName = "Audit" Then
                sDesc = MulLang.已加载到__AudTool选项卡
            Else
                sDesc = MulLang.已加载到_Excel界面
            End If
            lblStat.Text = I18n.Fmts(MulLang.提示__appTitle___启用成功_, "appTitle", si.appTitle)
        End If

    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Opens a fixed web page with the shell's default handler.
        System.Diagnostics.Process.Start("http://www.vendor.example/custom-made")

    End Sub

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        ShowItems()

    End Sub

    Private Sub PanelR_Paint(sender As Object, e As PaintEventArgs) Handles PanelR.Paint
        ' The rectangle is shrunk by one pixel so its right and bottom edges fall inside the
        ' panel: for a 200x100 panel it spans pixels 0 to 199 and 0 to 99.
        e.Graphics.DrawRectangle(Pens.Gray, New Rectangle(0, 0, PanelR.Width - 1, PanelR.Height - 1))
    End Sub


    Private Sub TreeView1_DrawNode(ByVal sender As Object, ByVal e As DrawTreeNodeEventArgs)
        ' 自定义TreeView控件的绘制方法
        ' 如果选中节点，将节点背景色修改为蓝色，前景色修改为White色

        If (e.State And TreeNodeStates.Selected) <> 0 Then
            ' Selected nodes get a dark blue fill with white text in the node's own font, or the
            ' tree's font when the node has none; all other nodes use the default drawing.
            e.Graphics.FillRectangle(Brushes.DarkBlue, e.Bounds)
            Dim font As Font = e.Node.NodeFont
            If font Is Nothing Then
                font = CType(sender, TreeView).Font
            End If
            e.Graphics.DrawString(e.Node.Text, font, Brushes.White, e.Bounds)

        Else
            ''调用TreeNode的默认绘制方法进行绘制
            e.DrawDefault = True
        End If
        ' 如果节点获得焦点，画一个虚线边框

        If (e.State And TreeNodeStates.Focused) <> 0 Then

            Using focusPen As New Pen(Color.Black)
                focusPen.DashStyle = Drawing2D.DashStyle.Dot
                Dim focusBounds As Rectangle = e.Node.Bounds
                ' Shrinking by one pixel keeps the dotted focus border inside the node bounds,
                ' which DrawRectangle would otherwise overrun on the right and bottom.
                focusBounds.Size = New Size(focusBounds.Width - 1, focusBounds.Height - 1)
                e.Graphics.DrawRectangle(focusPen, focusBounds)
            End Using
        End If
    End Sub

    Private Sub CustomDrawNode(ByVal sender As Object, ByVal e As DrawTreeNodeEventArgs)
        Dim n As TreeNode = e.Node
        Dim ix As Integer = n.Bounds.X

        Dim nodePen As Pen = New Pen(Color.FromArgb(50, 50, 120), 1)
        Dim linePen As Pen = New Pen(Color.Gray, 1)
        Dim font As Font = New Font("SimSun", 12, GraphicsUnit.Pixel)
        Dim brush As Brush = New SolidBrush(n.TreeView.BackColor)
        ' The byte count in the system's default code page is used as a width estimate of 6 pixels
        ' per byte: under a double-byte page, "ab" plus one CJK character is 4 bytes, giving 4*6+5
        ' = 29 pixels.
        Dim arrText() As Byte = System.Text.Encoding.Default.GetBytes(n.Text)
        Dim len As Integer = arrText.Length
        Dim rect As Rectangle = New Rectangle(n.Bounds.Left + 2, e.Bounds.Top + 2, len * 6 + 5, e.Bounds.Height - 3)

        If e.Node.TreeView.SelectedNode Is n Then
            ' The check is for exact equality, so only a node that is selected but has no other
            ' state flag (such as Focused) gets the light fill; a selected node with focus falls
            ' to the dark fill with a dotted border.
            If e.State = TreeNodeStates.Selected Then
                brush = New SolidBrush(Color.FromArgb(236, 233, 216))
                e.Graphics.FillRectangle(brush, New Rectangle(rect.Location, New Size(len * 6 + 5, rect.Height)))
                TextRenderer.DrawText(e.Graphics, n.Text, font, rect, e.Node.ForeColor, TextFormatFlags.[Default])
            Else
                brush = New SolidBrush(Color.FromArgb(10, 36, 106))
                e.Graphics.FillRectangle(brush, New Rectangle(rect.Location, New Size(len * 6 + 5, rect.Height)))
                Dim pn As Pen = New Pen(Color.Black, 1)
                pn.DashStyle = Drawing2D.DashStyle.Dot
                e.Graphics.DrawRectangle(pn, New Rectangle(n.Bounds.Left + 1, e.Bounds.Top + 1, len * 6 + 6, e.Bounds.Height - 2))
                TextRenderer.DrawText(e.Graphics, n.Text, font, rect, Color.White, Color.Transparent, TextFormatFlags.[Default])
            End If
        Else
            TextRenderer.DrawText(e.Graphics, n.Text, font, rect, e.Node.ForeColor, TextFormatFlags.[Default])
        End If

        If ImageList1 IsNot Nothing AndAlso ImageList1.Images.Count <> 0 Then
            ' The icon is placed 19 pixels to the left of the node's text bounds (16 wide plus a
            ' 3-pixel gap), and ix moves past it so the tree lines start further left.
            Dim imgRect As Rectangle = New Rectangle(ix - 3 - 16, n.Bounds.Y + 1, 16, 14)
            Dim ii As Integer = n.ImageIndex
            Dim k As String = n.ImageKey

            ' A valid ImageKey takes precedence; otherwise an ImageIndex out of range, including
            ' -1 for none, falls back to image 0.
            If k <> "" AndAlso ImageList1.Images.ContainsKey(k) Then
                e.Graphics.DrawImage(ImageList1.Images(k), imgRect)
            Else

                If ii < 0 Then
                    ii = 0
                ElseIf ii > ImageList1.Images.Count - 1 Then
                    ii = 0
                End If

                e.Graphics.DrawImage(ImageList1.Images(ii), imgRect)
            End If

            e.Graphics.DrawRectangle(New Pen(Color.Black, 1), imgRect)
            ix -= 19
        End If

        If n.TreeView.ShowLines Then
            linePen.DashStyle = Drawing2D.DashStyle.Dot
            '横线
            e.Graphics.DrawLine(linePen, ix, CInt(n.Bounds.Top + (n.Bounds.Height / 2) + 1), ix - 9, CInt(n.Bounds.Top + (n.Bounds.Height / 2) + 1))

            '竖线
            If n.NextNode IsNot Nothing Then
                ' The first root node gets only the lower half of its vertical line, and the last
                ' sibling only the upper half, so the connector starts and ends at the row's
                ' mid-line.
                If n.TreeView.Nodes(0) Is n Then
                    e.Graphics.DrawLine(linePen, ix - 9, n.Bounds.Bottom, ix - 9, CInt(n.Bounds.Bottom - (n.Bounds.Height / 2) - 1))
                Else
                    e.Graphics.DrawLine(linePen, ix - 9, n.Bounds.Top, ix - 9, n.Bounds.Bottom)
                End If
            Else
                If n.TreeView.Nodes(0) Is n Then Exit Sub
                e.Graphics.DrawLine(linePen, ix - 9, n.Bounds.Top, ix - 9, CInt(n.Bounds.Top + (n.Bounds.Height / 2) + 2))
            End If

            Dim level As Integer = n.Level
            Dim pn As New TreeNode

            If level <> 0 Then
                pn = n.Parent
                ' Walks up the ancestors, and for each one that has a next sibling, draws a
                ' continuation line from its bottom down to that sibling, offset by the same
                ' distance the node's own lines sit from its text.
                While level > 0
                    If pn.NextNode IsNot Nothing Then
                        e.Graphics.DrawLine(linePen, pn.Bounds.X - (n.Bounds.X - ix + 9), pn.Bounds.Bottom, pn.Bounds.X - (n.Bounds.X - ix + 9), pn.NextNode.Bounds.Top)
                    End If

                    pn = pn.Parent
                    level -= 1
                End While
            End If

            ix -= 9
        End If
    End Sub

    Private Sub initVipPanel()

        ' The link and button texts follow the registration flag; the recommended-tools line and
        ' button below follow the separate VIP state.
        If NewMem.VipRegHelper.g_isReg = False Then
            lkRegVip.Text = MulLang.加入会员
            Button1.Text = MulLang.加入会员
        Else
            lkRegVip.Text = MulLang.已经是会员_感谢您的支持_
            Button1.Text = MulLang.会员信息

        End If

        If ProAddins.VelnoMexVip_GetState Then
            btnVip.Text = MulLang.一键删除
            lblVip.Text = MulLang.会员推荐工具已全部添加_
            If NewMem.VipRegHelper.g_isReg = False Then
                ' Unregistered users see the same message, wrapped by a format template that takes
                ' it as the Text parameter.
                lblVip.Text = I18n.Fmts(MulLang._Text__30天免费体验期_, "Text", lblVip.Text)

            End If


            btnVip.Image = Img.remove20.ToBitmap

        Else
            btnVip.Text = MulLang.一键添加
            lblVip.Text = MulLang.会员推荐工具已全部删除__如果需要_请点击一键添加按钮_
            btnVip.Image = Img.add_circle20.ToBitmap


        End If
    End Sub

    Private Sub btnVip_Click(sender As Object, e As EventArgs) Handles btnVip.Click
        On Error Resume Next
        ' Flips the stored VIP state, then pushes the new value to every inner item, then redraws
        ' the panel and the ribbon from it; the order ensures each step reads the state just
        ' written.
        ProAddins.VelnoMexVip_SetState(Not ProAddins.VelnoMexVip_GetState)

        DoEnableRecmandTools(ProAddins.VelnoMexVip_GetState)

        initVipPanel()

        ProAddins.UI_RefreshInnerRibbon()

    End Sub

    Private Sub DoEnableRecmandTools(isOn As Boolean)
        For Each itt In g_SoftItems
            If itt.appIsInner Then

                Dim x As New AppReg(itt.appName)
                ' Every inner item is switched together, whatever its own earlier choice was.
                x.SetLocalIsInstalled(isOn)

            End If

        Next
        ' Rereads the flags so the in-memory items match what was just written.
        ReadAllItemsSetting()

    End Sub


    Private Sub lkInfo_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkInfo.LinkClicked
        System.Diagnostics.Process.Start("http://www.vendor.example/vip")
    End Sub

    Private Sub lkRegVip_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lkRegVip.LinkClicked

        ' Both the link and Button1 open the same registration dialog with the same arguments.
        VIP.ShowRegDlg("btnId", True)

    End Sub


    Private Sub ProAddins_Form_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        System.Diagnostics.Process.Start("http://www.vendor.example/vip")

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        VIP.ShowRegDlg("btnId", True)
    End Sub
End Class
