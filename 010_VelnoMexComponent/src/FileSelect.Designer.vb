<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FileSelect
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
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.浏览ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.添加文件夹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.删除选中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除全部ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.上移ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.下移ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.智能排序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.按字母排序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.按数字排序ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.导出到单元格ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.从单元格导入ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelSelect = New System.Windows.Forms.Button()
        Me.btnDelAll = New System.Windows.Forms.Button()
        Me.ckShowPath = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(4)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(502, 334)
        Me.ListView1.TabIndex = 32
        Me.ToolTip1.SetToolTip(Me.ListView1, "双击文件可以查看内容")
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.浏览ToolStripMenuItem, Me.添加文件夹ToolStripMenuItem, Me.ToolStripSeparator1, Me.删除选中ToolStripMenuItem, Me.删除全部ToolStripMenuItem, Me.ToolStripSeparator2, Me.上移ToolStripMenuItem, Me.下移ToolStripMenuItem, Me.ToolStripSeparator3, Me.智能排序ToolStripMenuItem, Me.按字母排序ToolStripMenuItem, Me.按数字排序ToolStripMenuItem, Me.ToolStripSeparator4, Me.导出到单元格ToolStripMenuItem, Me.从单元格导入ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(176, 292)
        '
        '浏览ToolStripMenuItem
        '
        Me.浏览ToolStripMenuItem.Name = "浏览ToolStripMenuItem"
        Me.浏览ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.浏览ToolStripMenuItem.Text = "浏览..."
        '
        '添加文件夹ToolStripMenuItem
        '
        Me.添加文件夹ToolStripMenuItem.Name = "添加文件夹ToolStripMenuItem"
        Me.添加文件夹ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.添加文件夹ToolStripMenuItem.Text = "添加文件夹..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(172, 6)
        '
        '删除选中ToolStripMenuItem
        '
        Me.删除选中ToolStripMenuItem.Name = "删除选中ToolStripMenuItem"
        Me.删除选中ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.删除选中ToolStripMenuItem.Text = "删除选中"
        '
        '删除全部ToolStripMenuItem
        '
        Me.删除全部ToolStripMenuItem.Name = "删除全部ToolStripMenuItem"
        Me.删除全部ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.删除全部ToolStripMenuItem.Text = "删除全部"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(172, 6)
        '
        '上移ToolStripMenuItem
        '
        Me.上移ToolStripMenuItem.Name = "上移ToolStripMenuItem"
        Me.上移ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.上移ToolStripMenuItem.Text = "上移"
        '
        '下移ToolStripMenuItem
        '
        Me.下移ToolStripMenuItem.Name = "下移ToolStripMenuItem"
        Me.下移ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.下移ToolStripMenuItem.Text = "下移"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(172, 6)
        '
        '智能排序ToolStripMenuItem
        '
        Me.智能排序ToolStripMenuItem.Name = "智能排序ToolStripMenuItem"
        Me.智能排序ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.智能排序ToolStripMenuItem.Text = "智能排序"
        '
        '按字母排序ToolStripMenuItem
        '
        Me.按字母排序ToolStripMenuItem.Name = "按字母排序ToolStripMenuItem"
        Me.按字母排序ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.按字母排序ToolStripMenuItem.Text = "按字母排序"
        '
        '按数字排序ToolStripMenuItem
        '
        Me.按数字排序ToolStripMenuItem.Name = "按数字排序ToolStripMenuItem"
        Me.按数字排序ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.按数字排序ToolStripMenuItem.Text = "按数字排序"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(172, 6)
        '
        '导出到单元格ToolStripMenuItem
        '
        Me.导出到单元格ToolStripMenuItem.Name = "导出到单元格ToolStripMenuItem"
        Me.导出到单元格ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.导出到单元格ToolStripMenuItem.Text = "导出到单元格"
        '
        '从单元格导入ToolStripMenuItem
        '
        Me.从单元格导入ToolStripMenuItem.Name = "从单元格导入ToolStripMenuItem"
        Me.从单元格导入ToolStripMenuItem.Size = New System.Drawing.Size(175, 24)
        Me.从单元格导入ToolStripMenuItem.Text = "从单元格导入"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdd.Location = New System.Drawing.Point(21, 4)
        Me.btnAdd.Margin = New System.Windows.Forms.Padding(4)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(88, 35)
        Me.btnAdd.TabIndex = 33
        Me.btnAdd.Text = "添加..."
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'btnDelSelect
        '
        Me.btnDelSelect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelSelect.Location = New System.Drawing.Point(20, 183)
        Me.btnDelSelect.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelSelect.Name = "btnDelSelect"
        Me.btnDelSelect.Size = New System.Drawing.Size(88, 35)
        Me.btnDelSelect.TabIndex = 34
        Me.btnDelSelect.Text = "删除选中"
        Me.btnDelSelect.UseVisualStyleBackColor = True
        '
        'btnDelAll
        '
        Me.btnDelAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDelAll.Location = New System.Drawing.Point(20, 225)
        Me.btnDelAll.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDelAll.Name = "btnDelAll"
        Me.btnDelAll.Size = New System.Drawing.Size(88, 35)
        Me.btnDelAll.TabIndex = 35
        Me.btnDelAll.Text = "删除全部"
        Me.btnDelAll.UseVisualStyleBackColor = True
        '
        'ckShowPath
        '
        Me.ckShowPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ckShowPath.AutoSize = True
        Me.ckShowPath.Location = New System.Drawing.Point(26, 313)
        Me.ckShowPath.Margin = New System.Windows.Forms.Padding(4)
        Me.ckShowPath.Name = "ckShowPath"
        Me.ckShowPath.Size = New System.Drawing.Size(89, 19)
        Me.ckShowPath.TabIndex = 36
        Me.ckShowPath.Text = "显示路径"
        Me.ckShowPath.UseVisualStyleBackColor = True
        '
        'btnUp
        '
        Me.btnUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUp.Image = Global.VelnoMex.Component.My.Resources.Resources._14
        Me.btnUp.Location = New System.Drawing.Point(21, 268)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(4)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(40, 35)
        Me.btnUp.TabIndex = 37
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDown.Image = Global.VelnoMex.Component.My.Resources.Resources._15
        Me.btnDown.Location = New System.Drawing.Point(68, 268)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(4)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(40, 35)
        Me.btnDown.TabIndex = 38
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Controls.Add(Me.ckShowPath)
        Me.Panel1.Controls.Add(Me.btnDown)
        Me.Panel1.Controls.Add(Me.btnDelAll)
        Me.Panel1.Controls.Add(Me.btnUp)
        Me.Panel1.Controls.Add(Me.btnDelSelect)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(502, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(125, 334)
        Me.Panel1.TabIndex = 39
        '
        'FileSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Panel1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FileSelect"
        Me.Size = New System.Drawing.Size(627, 334)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ListView1 As ListView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 浏览ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents 删除选中ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 删除全部ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDelSelect As Button
    Friend WithEvents btnDelAll As Button
    Friend WithEvents ckShowPath As CheckBox
    Friend WithEvents 添加文件夹ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents 上移ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 下移ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnUp As Button
    Friend WithEvents btnDown As Button
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents 智能排序ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 按字母排序ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 按数字排序ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents 导出到单元格ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 从单元格导入ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
End Class
