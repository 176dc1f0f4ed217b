<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FieldSelct
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lvAll = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.手动录入ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.清空ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lv1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lv2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.设为求和ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.设为连接ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.设为连接保留唯一值ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.设为连接统计个数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.设为首个出现的值ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.设为计数ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblMode = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(117, 11)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(17, 12)
        Me.lbl2.TabIndex = 28
        Me.lbl2.Text = "行"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(62, 6)
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(52, 21)
        Me.NumericUpDown1.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.NumericUpDown1, "指定第几行为标题行")
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(8, 11)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(53, 12)
        Me.lbl1.TabIndex = 25
        Me.lbl1.Text = "标题在："
        '
        'lvAll
        '
        Me.lvAll.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvAll.ContextMenuStrip = Me.ContextMenuStrip2
        Me.lvAll.FullRowSelect = True
        Me.lvAll.HideSelection = False
        Me.lvAll.Location = New System.Drawing.Point(10, 30)
        Me.lvAll.Name = "lvAll"
        Me.lvAll.Size = New System.Drawing.Size(211, 262)
        Me.lvAll.TabIndex = 29
        Me.lvAll.UseCompatibleStateImageBehavior = False
        Me.lvAll.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "可选字段(从前面选项卡中选择)"
        Me.ColumnHeader1.Width = 190
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.手动录入ToolStripMenuItem, Me.清空ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(125, 48)
        '
        '手动录入ToolStripMenuItem
        '
        Me.手动录入ToolStripMenuItem.Name = "手动录入ToolStripMenuItem"
        Me.手动录入ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.手动录入ToolStripMenuItem.Text = "手动录入"
        '
        '清空ToolStripMenuItem
        '
        Me.清空ToolStripMenuItem.Name = "清空ToolStripMenuItem"
        Me.清空ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.清空ToolStripMenuItem.Text = "清空"
        '
        'lv1
        '
        Me.lv1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2})
        Me.lv1.FullRowSelect = True
        Me.lv1.HideSelection = False
        Me.lv1.Location = New System.Drawing.Point(271, 30)
        Me.lv1.Name = "lv1"
        Me.lv1.Size = New System.Drawing.Size(199, 96)
        Me.lv1.TabIndex = 30
        Me.lv1.UseCompatibleStateImageBehavior = False
        Me.lv1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "关键字段"
        Me.ColumnHeader2.Width = 180
        '
        'lv2
        '
        Me.lv2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lv2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lv2.FullRowSelect = True
        Me.lv2.HideSelection = False
        Me.lv2.Location = New System.Drawing.Point(271, 133)
        Me.lv2.Name = "lv2"
        Me.lv2.Size = New System.Drawing.Size(199, 159)
        Me.lv2.TabIndex = 31
        Me.lv2.UseCompatibleStateImageBehavior = False
        Me.lv2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "统计字段"
        Me.ColumnHeader3.Width = 80
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "统计方式"
        Me.ColumnHeader4.Width = 110
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.设为求和ToolStripMenuItem, Me.设为连接ToolStripMenuItem, Me.设为连接保留唯一值ToolStripMenuItem, Me.设为连接统计个数ToolStripMenuItem, Me.设为首个出现的值ToolStripMenuItem, Me.设为计数ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(209, 136)
        '
        '设为求和ToolStripMenuItem
        '
        Me.设为求和ToolStripMenuItem.Name = "设为求和ToolStripMenuItem"
        Me.设为求和ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.设为求和ToolStripMenuItem.Text = "设为求和"
        '
        '设为连接ToolStripMenuItem
        '
        Me.设为连接ToolStripMenuItem.Name = "设为连接ToolStripMenuItem"
        Me.设为连接ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.设为连接ToolStripMenuItem.Text = "设为连接"
        '
        '设为连接保留唯一值ToolStripMenuItem
        '
        Me.设为连接保留唯一值ToolStripMenuItem.Name = "设为连接保留唯一值ToolStripMenuItem"
        Me.设为连接保留唯一值ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.设为连接保留唯一值ToolStripMenuItem.Text = "设为连接(保留唯一值)"
        '
        '设为连接统计个数ToolStripMenuItem
        '
        Me.设为连接统计个数ToolStripMenuItem.Name = "设为连接统计个数ToolStripMenuItem"
        Me.设为连接统计个数ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.设为连接统计个数ToolStripMenuItem.Text = "设为连接(统计个数)"
        '
        '设为首个出现的值ToolStripMenuItem
        '
        Me.设为首个出现的值ToolStripMenuItem.Name = "设为首个出现的值ToolStripMenuItem"
        Me.设为首个出现的值ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.设为首个出现的值ToolStripMenuItem.Text = "设为首个出现的值"
        '
        '设为计数ToolStripMenuItem
        '
        Me.设为计数ToolStripMenuItem.Name = "设为计数ToolStripMenuItem"
        Me.设为计数ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.设为计数ToolStripMenuItem.Text = "设为计数"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(414, 11)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(53, 12)
        Me.LinkLabel1.TabIndex = 32
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "自动匹配"
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "关键字段均为匹配上的字段")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(229, 62)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 24)
        Me.Button1.TabIndex = 33
        Me.Button1.Text = ">>"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(229, 93)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(34, 24)
        Me.Button2.TabIndex = 34
        Me.Button2.Text = "<<"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(144, 11)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(77, 12)
        Me.LinkLabel2.TabIndex = 35
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "选择标题行位置"
        Me.ToolTip1.SetToolTip(Me.LinkLabel2, "切换选择字段是从标题行选取还是自由组合")
        '
        'lblMode
        '
        Me.lblMode.AutoSize = True
        Me.lblMode.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMode.Location = New System.Drawing.Point(333, 10)
        Me.lblMode.Name = "lblMode"
        Me.lblMode.Size = New System.Drawing.Size(70, 12)
        Me.lblMode.TabIndex = 37
        Me.lblMode.Text = "当前模式："
        Me.ToolTip1.SetToolTip(Me.lblMode, "关键字段均为匹配上的字段")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(403, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "|"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(229, 193)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(34, 24)
        Me.Button3.TabIndex = 40
        Me.Button3.Text = "▲"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(229, 161)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(34, 24)
        Me.Button4.TabIndex = 39
        Me.Button4.Text = ">>"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(229, 262)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(34, 24)
        Me.Button5.TabIndex = 42
        Me.Button5.Text = ">"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(229, 230)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(34, 24)
        Me.Button6.TabIndex = 41
        Me.Button6.Text = "<<"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.BackColor = System.Drawing.Color.Transparent
        Me.lblStat.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblStat.Location = New System.Drawing.Point(16, 275)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(53, 12)
        Me.lblStat.TabIndex = 43
        Me.lblStat.Text = "正在统计"
        Me.lblStat.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lbl1)
        Me.Panel1.Controls.Add(Me.NumericUpDown1)
        Me.Panel1.Controls.Add(Me.lbl2)
        Me.Panel1.Controls.Add(Me.lblStat)
        Me.Panel1.Controls.Add(Me.lvAll)
        Me.Panel1.Controls.Add(Me.Button5)
        Me.Panel1.Controls.Add(Me.lv1)
        Me.Panel1.Controls.Add(Me.Button6)
        Me.Panel1.Controls.Add(Me.lv2)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.LinkLabel1)
        Me.Panel1.Controls.Add(Me.Button4)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.lblMode)
        Me.Panel1.Controls.Add(Me.LinkLabel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(482, 302)
        Me.Panel1.TabIndex = 44
        '
        'FieldSelct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FieldSelct"
        Me.Size = New System.Drawing.Size(482, 302)
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl2 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents lbl1 As Label
    Friend WithEvents lvAll As ListView
    Friend WithEvents lv1 As ListView
    Friend WithEvents lv2 As ListView
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents LinkLabel2 As LinkLabel
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents lblMode As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents 设为求和ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 设为连接ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 设为连接保留唯一值ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 设为连接统计个数ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 设为首个出现的值ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents 手动录入ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 清空ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents lblStat As Label
    Friend WithEvents 设为计数ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
End Class
