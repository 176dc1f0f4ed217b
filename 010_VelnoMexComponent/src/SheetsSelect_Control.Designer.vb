<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SheetsSelect_Control
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14600))
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14610))
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode(Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14620), New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.全部展开ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全部收缩ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全不选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.打开文件ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.筛选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.筛选表名ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.筛选表名包含ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.筛选表序号ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.选中隐藏表ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.不选中隐藏表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.选中空白表ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.不选中空白表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.刷新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimerState = New System.Windows.Forms.Timer(Me.components)
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeView1
        '
        Me.TreeView1.CheckBoxes = True
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.Location = New System.Drawing.Point(0, 0)
        Me.TreeView1.Margin = New System.Windows.Forms.Padding(4)
        Me.TreeView1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14630)
        TreeNode1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14600)
        TreeNode1.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14600)
        TreeNode2.Checked = True
        TreeNode2.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14610)
        TreeNode2.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14610)
        TreeNode3.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14620)
        TreeNode3.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14620)
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode3})
        Me.TreeView1.Size = New System.Drawing.Size(338, 408)
        Me.TreeView1.TabIndex = 47
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全部展开ToolStripMenuItem, Me.全部收缩ToolStripMenuItem, Me.ToolStripSeparator1, Me.全选ToolStripMenuItem, Me.全不选ToolStripMenuItem, Me.ToolStripSeparator2, Me.打开文件ToolStripMenuItem1, Me.筛选ToolStripMenuItem, Me.ToolStripSeparator3, Me.刷新ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(11340)
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(211, 218)
        '
        '全部展开ToolStripMenuItem
        '
        Me.全部展开ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14652)
        Me.全部展开ToolStripMenuItem.Size = New System.Drawing.Size(210, 24)
        Me.全部展开ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14698)
        '
        '全部收缩ToolStripMenuItem
        '
        Me.全部收缩ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14710)
        Me.全部收缩ToolStripMenuItem.Size = New System.Drawing.Size(210, 24)
        Me.全部收缩ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14756)
        '
        '全选ToolStripMenuItem
        '
        Me.全选ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14768)
        Me.全选ToolStripMenuItem.Size = New System.Drawing.Size(210, 24)
        Me.全选ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14810)
        '
        '全不选ToolStripMenuItem
        '
        Me.全不选ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14818)
        Me.全不选ToolStripMenuItem.Size = New System.Drawing.Size(210, 24)
        Me.全不选ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14862)
        '
        '打开文件ToolStripMenuItem1
        '
        Me.打开文件ToolStripMenuItem1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14872)
        Me.打开文件ToolStripMenuItem1.Size = New System.Drawing.Size(210, 24)
        Me.打开文件ToolStripMenuItem1.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14920)
        '
        '筛选ToolStripMenuItem
        '
        Me.筛选ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.筛选表名ToolStripMenuItem, Me.筛选表名包含ToolStripMenuItem1, Me.筛选表序号ToolStripMenuItem, Me.选中隐藏表ToolStripMenuItem1, Me.不选中隐藏表ToolStripMenuItem, Me.选中空白表ToolStripMenuItem1, Me.不选中空白表ToolStripMenuItem})
        Me.筛选ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14932)
        Me.筛选ToolStripMenuItem.Size = New System.Drawing.Size(210, 24)
        Me.筛选ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14974)
        '
        '筛选表名ToolStripMenuItem
        '
        Me.筛选表名ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(14988)
        Me.筛选表名ToolStripMenuItem.Size = New System.Drawing.Size(209, 26)
        Me.筛选表名ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15034)
        '
        '筛选表名包含ToolStripMenuItem1
        '
        Me.筛选表名包含ToolStripMenuItem1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15052)
        Me.筛选表名包含ToolStripMenuItem1.Size = New System.Drawing.Size(209, 26)
        Me.筛选表名包含ToolStripMenuItem1.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15104)
        '
        '筛选表序号ToolStripMenuItem
        '
        Me.筛选表序号ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15128)
        Me.筛选表序号ToolStripMenuItem.Size = New System.Drawing.Size(209, 26)
        Me.筛选表序号ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15176)
        '
        '选中隐藏表ToolStripMenuItem1
        '
        Me.选中隐藏表ToolStripMenuItem1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15196)
        Me.选中隐藏表ToolStripMenuItem1.Size = New System.Drawing.Size(209, 26)
        Me.选中隐藏表ToolStripMenuItem1.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15246)
        '
        '不选中隐藏表ToolStripMenuItem
        '
        Me.不选中隐藏表ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15260)
        Me.不选中隐藏表ToolStripMenuItem.Size = New System.Drawing.Size(209, 26)
        Me.不选中隐藏表ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15310)
        '
        '选中空白表ToolStripMenuItem1
        '
        Me.选中空白表ToolStripMenuItem1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15326)
        Me.选中空白表ToolStripMenuItem1.Size = New System.Drawing.Size(209, 26)
        Me.选中空白表ToolStripMenuItem1.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15376)
        '
        '不选中空白表ToolStripMenuItem
        '
        Me.不选中空白表ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15390)
        Me.不选中空白表ToolStripMenuItem.Size = New System.Drawing.Size(209, 26)
        Me.不选中空白表ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15440)
        '
        '刷新ToolStripMenuItem
        '
        Me.刷新ToolStripMenuItem.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15456)
        Me.刷新ToolStripMenuItem.Size = New System.Drawing.Size(210, 24)
        Me.刷新ToolStripMenuItem.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15498)
        '
        'TimerState
        '
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblMsg.Location = New System.Drawing.Point(4, 383)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMsg.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15506)
        Me.lblMsg.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblMsg.Size = New System.Drawing.Size(83, 16)
        Me.lblMsg.TabIndex = 54
        Me.lblMsg.Text = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15522)
        Me.lblMsg.Visible = False
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15538)
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(207, 6)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15580)
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(207, 6)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15622)
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(207, 6)
        '
        'SheetsSelect_Control
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.TreeView1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = Mf3MtZm5eOsMLATkrJ.i6ANhArumRAtObpBwn.fFuPdULTPO(15664)
        Me.Size = New System.Drawing.Size(338, 408)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents TimerState As Timer
    Friend WithEvents lblMsg As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 全选ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全不选ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 刷新ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全部展开ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全部收缩ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 筛选ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 筛选表名ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 筛选表名包含ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 筛选表序号ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 选中隐藏表ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 不选中隐藏表ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 选中空白表ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 不选中空白表ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 打开文件ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
End Class
