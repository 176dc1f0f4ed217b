<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MulSheet
    Inherits System.Windows.Forms.UserControl

    'System.Windows.Forms.UserControl 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MulSheet))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ptop = New System.Windows.Forms.Panel()
        Me.rdWb = New System.Windows.Forms.RadioButton()
        Me.rdAllWb = New System.Windows.Forms.RadioButton()
        Me.rdCurWb = New System.Windows.Forms.RadioButton()
        Me.lboxWb = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.添加文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.删除选中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除全部ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.pbottom = New System.Windows.Forms.Panel()
        Me.ptip = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.rdWs = New System.Windows.Forms.RadioButton()
        Me.rdAllWs = New System.Windows.Forms.RadioButton()
        Me.lboxWs = New System.Windows.Forms.ListBox()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.获取全部表名ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除其他ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.rdCurWs = New System.Windows.Forms.RadioButton()
        Me.line1 = New VelnoMex.Component.LineControl()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.ptop.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.pbottom.SuspendLayout()
        Me.ptip.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ptop)
        Me.GroupBox1.Controls.Add(Me.pbottom)
        Me.GroupBox1.Controls.Add(Me.line1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(292, 366)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "全部"
        '
        'ptop
        '
        Me.ptop.BackColor = System.Drawing.SystemColors.Control
        Me.ptop.Controls.Add(Me.rdWb)
        Me.ptop.Controls.Add(Me.rdAllWb)
        Me.ptop.Controls.Add(Me.rdCurWb)
        Me.ptop.Controls.Add(Me.lboxWb)
        Me.ptop.Location = New System.Drawing.Point(10, 16)
        Me.ptop.Name = "ptop"
        Me.ptop.Size = New System.Drawing.Size(271, 169)
        Me.ptop.TabIndex = 16
        '
        'rdWb
        '
        Me.rdWb.AutoSize = True
        Me.rdWb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rdWb.Location = New System.Drawing.Point(6, 6)
        Me.rdWb.Name = "rdWb"
        Me.rdWb.Size = New System.Drawing.Size(83, 16)
        Me.rdWb.TabIndex = 19
        Me.rdWb.Text = "选中工作簿"
        Me.rdWb.UseVisualStyleBackColor = True
        '
        'rdAllWb
        '
        Me.rdAllWb.AutoSize = True
        Me.rdAllWb.Location = New System.Drawing.Point(183, 6)
        Me.rdAllWb.Name = "rdAllWb"
        Me.rdAllWb.Size = New System.Drawing.Size(83, 16)
        Me.rdAllWb.TabIndex = 15
        Me.rdAllWb.Tag = ""
        Me.rdAllWb.Text = "全部工作簿"
        Me.rdAllWb.UseVisualStyleBackColor = True
        '
        'rdCurWb
        '
        Me.rdCurWb.AutoSize = True
        Me.rdCurWb.Checked = True
        Me.rdCurWb.Location = New System.Drawing.Point(96, 6)
        Me.rdCurWb.Name = "rdCurWb"
        Me.rdCurWb.Size = New System.Drawing.Size(83, 16)
        Me.rdCurWb.TabIndex = 1
        Me.rdCurWb.TabStop = True
        Me.rdCurWb.Tag = ""
        Me.rdCurWb.Text = "当前工作簿"
        Me.rdCurWb.UseVisualStyleBackColor = True
        '
        'lboxWb
        '
        Me.lboxWb.AllowDrop = True
        Me.lboxWb.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lboxWb.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lboxWb.FormattingEnabled = True
        Me.lboxWb.HorizontalScrollbar = True
        Me.lboxWb.IntegralHeight = False
        Me.lboxWb.ItemHeight = 12
        Me.lboxWb.Location = New System.Drawing.Point(6, 28)
        Me.lboxWb.Name = "lboxWb"
        Me.lboxWb.Size = New System.Drawing.Size(256, 136)
        Me.lboxWb.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.lboxWb, "拖放到这里可添加文件")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.添加文件ToolStripMenuItem, Me.ToolStripSeparator4, Me.ToolStripMenuItem6, Me.ToolStripMenuItem5, Me.ToolStripSeparator1, Me.删除选中ToolStripMenuItem, Me.删除全部ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(185, 126)
        '
        '添加文件ToolStripMenuItem
        '
        Me.添加文件ToolStripMenuItem.Name = "添加文件ToolStripMenuItem"
        Me.添加文件ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.添加文件ToolStripMenuItem.Text = "添加文件..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(181, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(184, 22)
        Me.ToolStripMenuItem6.Text = "选中当前工作簿"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(184, 22)
        Me.ToolStripMenuItem5.Text = "选中所有工作簿"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(181, 6)
        '
        '删除选中ToolStripMenuItem
        '
        Me.删除选中ToolStripMenuItem.Name = "删除选中ToolStripMenuItem"
        Me.删除选中ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.删除选中ToolStripMenuItem.Text = "删除选中"
        '
        '删除全部ToolStripMenuItem
        '
        Me.删除全部ToolStripMenuItem.Name = "删除全部ToolStripMenuItem"
        Me.删除全部ToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.删除全部ToolStripMenuItem.Text = "删除全部"
        '
        'pbottom
        '
        Me.pbottom.BackColor = System.Drawing.SystemColors.Control
        Me.pbottom.Controls.Add(Me.ptip)
        Me.pbottom.Controls.Add(Me.rdWs)
        Me.pbottom.Controls.Add(Me.rdAllWs)
        Me.pbottom.Controls.Add(Me.lboxWs)
        Me.pbottom.Controls.Add(Me.rdCurWs)
        Me.pbottom.Location = New System.Drawing.Point(11, 193)
        Me.pbottom.Name = "pbottom"
        Me.pbottom.Size = New System.Drawing.Size(270, 169)
        Me.pbottom.TabIndex = 14
        '
        'ptip
        '
        Me.ptip.BackColor = System.Drawing.Color.White
        Me.ptip.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ptip.Controls.Add(Me.Label1)
        Me.ptip.Controls.Add(Me.PictureInfo1)
        Me.ptip.Location = New System.Drawing.Point(60, 73)
        Me.ptip.Name = "ptip"
        Me.ptip.Size = New System.Drawing.Size(157, 47)
        Me.ptip.TabIndex = 21
        Me.ptip.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label1.Location = New System.Drawing.Point(35, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 12)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "系统自动选中全部"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(14, 16)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo1.TabIndex = 19
        Me.PictureInfo1.TabStop = False
        '
        'rdWs
        '
        Me.rdWs.AutoSize = True
        Me.rdWs.Location = New System.Drawing.Point(5, 6)
        Me.rdWs.Name = "rdWs"
        Me.rdWs.Size = New System.Drawing.Size(71, 16)
        Me.rdWs.TabIndex = 18
        Me.rdWs.Text = "选中表格"
        Me.rdWs.UseVisualStyleBackColor = True
        '
        'rdAllWs
        '
        Me.rdAllWs.AutoSize = True
        Me.rdAllWs.Checked = True
        Me.rdAllWs.Location = New System.Drawing.Point(187, 6)
        Me.rdAllWs.Name = "rdAllWs"
        Me.rdAllWs.Size = New System.Drawing.Size(59, 16)
        Me.rdAllWs.TabIndex = 16
        Me.rdAllWs.TabStop = True
        Me.rdAllWs.Tag = ""
        Me.rdAllWs.Text = "全部表"
        Me.rdAllWs.UseVisualStyleBackColor = True
        '
        'lboxWs
        '
        Me.lboxWs.AllowDrop = True
        Me.lboxWs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lboxWs.BackColor = System.Drawing.SystemColors.Window
        Me.lboxWs.ContextMenuStrip = Me.ContextMenuStrip2
        Me.lboxWs.FormattingEnabled = True
        Me.lboxWs.IntegralHeight = False
        Me.lboxWs.ItemHeight = 12
        Me.lboxWs.Location = New System.Drawing.Point(5, 28)
        Me.lboxWs.Name = "lboxWs"
        Me.lboxWs.Size = New System.Drawing.Size(256, 138)
        Me.lboxWs.TabIndex = 11
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator3, Me.ToolStripMenuItem4, Me.获取全部表名ToolStripMenuItem, Me.ToolStripSeparator2, Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.删除其他ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(149, 148)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem1.Text = "添加自定义表名"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(145, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem4.Text = "获取当前表名"
        '
        '获取全部表名ToolStripMenuItem
        '
        Me.获取全部表名ToolStripMenuItem.Name = "获取全部表名ToolStripMenuItem"
        Me.获取全部表名ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.获取全部表名ToolStripMenuItem.Text = "获取全部表名"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(145, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem2.Text = "删除选中"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripMenuItem3.Text = "删除全部"
        '
        '删除其他ToolStripMenuItem
        '
        Me.删除其他ToolStripMenuItem.Name = "删除其他ToolStripMenuItem"
        Me.删除其他ToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.删除其他ToolStripMenuItem.Text = "删除其他"
        '
        'rdCurWs
        '
        Me.rdCurWs.AutoSize = True
        Me.rdCurWs.Location = New System.Drawing.Point(95, 6)
        Me.rdCurWs.Name = "rdCurWs"
        Me.rdCurWs.Size = New System.Drawing.Size(71, 16)
        Me.rdCurWs.TabIndex = 12
        Me.rdCurWs.Text = "当前表格"
        Me.rdCurWs.UseVisualStyleBackColor = True
        '
        'line1
        '
        Me.line1.LineColor = System.Drawing.Color.DarkGray
        Me.line1.LineHeight = 1
        Me.line1.Location = New System.Drawing.Point(15, 187)
        Me.line1.Name = "line1"
        Me.line1.Size = New System.Drawing.Size(268, 2)
        Me.line1.TabIndex = 17
        '
        'MulSheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "MulSheet"
        Me.Size = New System.Drawing.Size(292, 366)
        Me.GroupBox1.ResumeLayout(False)
        Me.ptop.ResumeLayout(False)
        Me.ptop.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.pbottom.ResumeLayout(False)
        Me.pbottom.PerformLayout()
        Me.ptip.ResumeLayout(False)
        Me.ptip.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rdAllWb As System.Windows.Forms.RadioButton
    Friend WithEvents pbottom As System.Windows.Forms.Panel
    Friend WithEvents rdAllWs As System.Windows.Forms.RadioButton
    Friend WithEvents rdCurWs As System.Windows.Forms.RadioButton
    Friend WithEvents lboxWs As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 获取全部表名ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除其他ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lboxWb As System.Windows.Forms.ListBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 添加文件ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 删除选中ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 删除全部ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rdCurWb As System.Windows.Forms.RadioButton
    Friend WithEvents ptop As System.Windows.Forms.Panel
    Friend WithEvents line1 As LineControl
    Friend WithEvents rdWb As System.Windows.Forms.RadioButton
    Friend WithEvents rdWs As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ptip As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As PictureInfo
End Class
