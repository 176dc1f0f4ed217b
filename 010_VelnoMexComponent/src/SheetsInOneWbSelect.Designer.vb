<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SheetsInOneWbSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl1 重写 Dispose，以清理组件列表。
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
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.选中隐藏表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.筛选表序号ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.隐藏表ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.包含空白表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.选中空白表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.筛选表名ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.tbFilter = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.全选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全不选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.反选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CkListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.TimerState = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(179, 6)
        '
        '选中隐藏表ToolStripMenuItem
        '
        Me.选中隐藏表ToolStripMenuItem.Name = "选中隐藏表ToolStripMenuItem"
        Me.选中隐藏表ToolStripMenuItem.Size = New System.Drawing.Size(182, 26)
        Me.选中隐藏表ToolStripMenuItem.Text = "选中隐藏表"
        '
        '筛选表序号ToolStripMenuItem1
        '
        Me.筛选表序号ToolStripMenuItem1.Name = "筛选表序号ToolStripMenuItem1"
        Me.筛选表序号ToolStripMenuItem1.Size = New System.Drawing.Size(182, 26)
        Me.筛选表序号ToolStripMenuItem1.Text = "筛选表序号"
        '
        '隐藏表ToolStripMenuItem1
        '
        Me.隐藏表ToolStripMenuItem1.Name = "隐藏表ToolStripMenuItem1"
        Me.隐藏表ToolStripMenuItem1.Size = New System.Drawing.Size(182, 26)
        Me.隐藏表ToolStripMenuItem1.Text = "隐藏表"
        '
        '包含空白表ToolStripMenuItem
        '
        Me.包含空白表ToolStripMenuItem.Name = "包含空白表ToolStripMenuItem"
        Me.包含空白表ToolStripMenuItem.Size = New System.Drawing.Size(182, 26)
        Me.包含空白表ToolStripMenuItem.Text = "包含空白表"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(179, 6)
        '
        '选中空白表ToolStripMenuItem
        '
        Me.选中空白表ToolStripMenuItem.Name = "选中空白表ToolStripMenuItem"
        Me.选中空白表ToolStripMenuItem.Size = New System.Drawing.Size(182, 26)
        Me.选中空白表ToolStripMenuItem.Text = "选中空白表"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(56, 28)
        Me.ToolStripLabel1.Text = "已选择"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.ToolStripButton1, Me.ToolStripSeparator5, Me.ToolStripDropDownButton1, Me.ToolStripSeparator6, Me.ToolStripLabel2, Me.tbFilter})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 324)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(308, 31)
        Me.ToolStrip1.TabIndex = 50
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = Global.VelnoMex.Component.My.Resources.Resources.nSticky
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(29, 28)
        Me.ToolStripButton1.Text = "全选"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.筛选表名ToolStripMenuItem1, Me.筛选表序号ToolStripMenuItem1, Me.ToolStripSeparator1, Me.选中隐藏表ToolStripMenuItem, Me.隐藏表ToolStripMenuItem1, Me.ToolStripSeparator3, Me.选中空白表ToolStripMenuItem, Me.包含空白表ToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = Global.VelnoMex.Component.My.Resources.Resources.nFilter
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(34, 28)
        Me.ToolStripDropDownButton1.Text = "筛选"
        Me.ToolStripDropDownButton1.ToolTipText = "筛选"
        '
        '筛选表名ToolStripMenuItem1
        '
        Me.筛选表名ToolStripMenuItem1.Name = "筛选表名ToolStripMenuItem1"
        Me.筛选表名ToolStripMenuItem1.Size = New System.Drawing.Size(182, 26)
        Me.筛选表名ToolStripMenuItem1.Text = "筛选表名"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(69, 28)
        Me.ToolStripLabel2.Text = "筛选表："
        '
        'tbFilter
        '
        Me.tbFilter.Font = New System.Drawing.Font("微软雅黑", 9.0!)
        Me.tbFilter.Name = "tbFilter"
        Me.tbFilter.Size = New System.Drawing.Size(38, 31)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全选ToolStripMenuItem, Me.全不选ToolStripMenuItem, Me.ToolStripSeparator4, Me.反选ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(124, 82)
        '
        '全选ToolStripMenuItem
        '
        Me.全选ToolStripMenuItem.Name = "全选ToolStripMenuItem"
        Me.全选ToolStripMenuItem.Size = New System.Drawing.Size(123, 24)
        Me.全选ToolStripMenuItem.Text = "全选"
        '
        '全不选ToolStripMenuItem
        '
        Me.全不选ToolStripMenuItem.Name = "全不选ToolStripMenuItem"
        Me.全不选ToolStripMenuItem.Size = New System.Drawing.Size(123, 24)
        Me.全不选ToolStripMenuItem.Text = "全不选"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(120, 6)
        '
        '反选ToolStripMenuItem
        '
        Me.反选ToolStripMenuItem.Name = "反选ToolStripMenuItem"
        Me.反选ToolStripMenuItem.Size = New System.Drawing.Size(123, 24)
        Me.反选ToolStripMenuItem.Text = "反选"
        '
        'CkListBox1
        '
        Me.CkListBox1.CheckOnClick = True
        Me.CkListBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.CkListBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CkListBox1.FormattingEnabled = True
        Me.CkListBox1.IntegralHeight = False
        Me.CkListBox1.Location = New System.Drawing.Point(0, 0)
        Me.CkListBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.CkListBox1.Name = "CkListBox1"
        Me.CkListBox1.Size = New System.Drawing.Size(308, 324)
        Me.CkListBox1.TabIndex = 52
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblMsg.Location = New System.Drawing.Point(7, 300)
        Me.lblMsg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.lblMsg.Size = New System.Drawing.Size(83, 16)
        Me.lblMsg.TabIndex = 53
        Me.lblMsg.Text = "全部已选择"
        Me.lblMsg.Visible = False
        '
        'TimerState
        '
        '
        'SheetsInOneWbSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.CkListBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "SheetsInOneWbSelect"
        Me.Size = New System.Drawing.Size(308, 355)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents 选中隐藏表ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 筛选表序号ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 隐藏表ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 包含空白表ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents 选中空白表ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents 筛选表名ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 全选ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全不选ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents 反选ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CkListBox1 As CheckedListBox
    Friend WithEvents ToolStripLabel2 As ToolStripLabel
    Friend WithEvents tbFilter As ToolStripTextBox
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents lblMsg As Label
    Friend WithEvents TimerState As Timer
End Class
