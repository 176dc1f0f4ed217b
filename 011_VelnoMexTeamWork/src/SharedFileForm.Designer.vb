<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SharedFileForm
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.取消共享ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.全部取消共享ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ListView2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.取消共享ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全部取消共享ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.修改权限为只读ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.修改权限为可写ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListView1
        '
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView1.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.Location = New System.Drawing.Point(0, 0)
        Me.ListView1.Margin = New System.Windows.Forms.Padding(4)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(276, 595)
        Me.ListView1.SmallImageList = Me.ImageList1
        Me.ListView1.TabIndex = 0
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "文件名"
        Me.ColumnHeader1.Width = 147
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "协同编辑人数"
        Me.ColumnHeader2.Width = 120
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.取消共享ToolStripMenuItem1, Me.全部取消共享ToolStripMenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 52)
        '
        '取消共享ToolStripMenuItem1
        '
        Me.取消共享ToolStripMenuItem1.Name = "取消共享ToolStripMenuItem1"
        Me.取消共享ToolStripMenuItem1.Size = New System.Drawing.Size(168, 24)
        Me.取消共享ToolStripMenuItem1.Text = "取消共享"
        '
        '全部取消共享ToolStripMenuItem1
        '
        Me.全部取消共享ToolStripMenuItem1.Name = "全部取消共享ToolStripMenuItem1"
        Me.全部取消共享ToolStripMenuItem1.Size = New System.Drawing.Size(168, 24)
        Me.全部取消共享ToolStripMenuItem1.Text = "全部取消共享"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(20, 20)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'ListView2
        '
        Me.ListView2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6})
        Me.ListView2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView2.Font = New System.Drawing.Font("宋体", 10.0!)
        Me.ListView2.FullRowSelect = True
        Me.ListView2.Location = New System.Drawing.Point(0, 0)
        Me.ListView2.Margin = New System.Windows.Forms.Padding(4)
        Me.ListView2.Name = "ListView2"
        Me.ListView2.Size = New System.Drawing.Size(612, 595)
        Me.ListView2.SmallImageList = Me.ImageList1
        Me.ListView2.TabIndex = 2
        Me.ListView2.UseCompatibleStateImageBehavior = False
        Me.ListView2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "文件名"
        Me.ColumnHeader3.Width = 148
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "共享给用户"
        Me.ColumnHeader4.Width = 134
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "共享时间"
        Me.ColumnHeader5.Width = 174
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "共享权限"
        Me.ColumnHeader6.Width = 96
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.取消共享ToolStripMenuItem, Me.全部取消共享ToolStripMenuItem, Me.修改权限为只读ToolStripMenuItem, Me.修改权限为可写ToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(184, 100)
        '
        '取消共享ToolStripMenuItem
        '
        Me.取消共享ToolStripMenuItem.Name = "取消共享ToolStripMenuItem"
        Me.取消共享ToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.取消共享ToolStripMenuItem.Text = "取消共享"
        '
        '全部取消共享ToolStripMenuItem
        '
        Me.全部取消共享ToolStripMenuItem.Name = "全部取消共享ToolStripMenuItem"
        Me.全部取消共享ToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.全部取消共享ToolStripMenuItem.Text = "全部取消共享"
        '
        '修改权限为只读ToolStripMenuItem
        '
        Me.修改权限为只读ToolStripMenuItem.Name = "修改权限为只读ToolStripMenuItem"
        Me.修改权限为只读ToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.修改权限为只读ToolStripMenuItem.Text = "修改权限为只读"
        '
        '修改权限为可写ToolStripMenuItem
        '
        Me.修改权限为可写ToolStripMenuItem.Name = "修改权限为可写ToolStripMenuItem"
        Me.修改权限为可写ToolStripMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.修改权限为可写ToolStripMenuItem.Text = "修改权限为可写"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.ListView1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.ListView2)
        Me.SplitContainer1.Size = New System.Drawing.Size(892, 595)
        Me.SplitContainer1.SplitterDistance = 276
        Me.SplitContainer1.TabIndex = 4
        '
        'SharedFileForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(892, 595)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "SharedFileForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "我共享中的文件"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ListView2 As ListView
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents ColumnHeader4 As ColumnHeader
    Friend WithEvents ColumnHeader5 As ColumnHeader
    Friend WithEvents ColumnHeader6 As ColumnHeader
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents 取消共享ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 修改权限为只读ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 修改权限为可写ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全部取消共享ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 取消共享ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents 全部取消共享ToolStripMenuItem1 As ToolStripMenuItem
End Class
