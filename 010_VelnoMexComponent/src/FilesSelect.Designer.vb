<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilesSelect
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.TslblCount = New System.Windows.Forms.ToolStripLabel()
        Me.TsbtnCheckAll = New System.Windows.Forms.ToolStripButton()
        Me.TsbtnOpenFile = New System.Windows.Forms.ToolStripButton()
        Me.tgbDelete = New System.Windows.Forms.ToolStripButton()
        Me.tgbDeleteAll = New System.Windows.Forms.ToolStripButton()
        Me.TsbtnReflesh = New System.Windows.Forms.ToolStripButton()
        Me.tsBtnFullname = New System.Windows.Forms.ToolStripButton()
        Me.ckLBoxBook = New System.Windows.Forms.CheckedListBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.添加文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.清空列表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TslblCount, Me.TsbtnCheckAll, Me.TsbtnOpenFile, Me.tgbDelete, Me.tgbDeleteAll, Me.TsbtnReflesh, Me.tsBtnFullname})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 262)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(214, 25)
        Me.ToolStrip1.TabIndex = 49
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'TslblCount
        '
        Me.TslblCount.Name = "TslblCount"
        Me.TslblCount.Size = New System.Drawing.Size(55, 22)
        Me.TslblCount.Text = "0 个文件"
        '
        'TsbtnCheckAll
        '
        Me.TsbtnCheckAll.CheckOnClick = True
        Me.TsbtnCheckAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnCheckAll.Image = Global.VelnoMex.Component.My.Resources.VelnoMex_Mini.select2
        Me.TsbtnCheckAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnCheckAll.Name = "TsbtnCheckAll"
        Me.TsbtnCheckAll.Size = New System.Drawing.Size(23, 22)
        Me.TsbtnCheckAll.Text = "全选"
        '
        'TsbtnOpenFile
        '
        Me.TsbtnOpenFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnOpenFile.Image = Global.VelnoMex.Component.My.Resources.VelnoMex_Mini.add1
        Me.TsbtnOpenFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnOpenFile.Name = "TsbtnOpenFile"
        Me.TsbtnOpenFile.Size = New System.Drawing.Size(23, 22)
        Me.TsbtnOpenFile.Text = "添加文件"
        '
        'tgbDelete
        '
        Me.tgbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tgbDelete.Image = Global.VelnoMex.Component.My.Resources.VelnoMex_Mini.draft_delete
        Me.tgbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tgbDelete.Name = "tgbDelete"
        Me.tgbDelete.Size = New System.Drawing.Size(23, 22)
        Me.tgbDelete.Text = "删除文件"
        '
        'tgbDeleteAll
        '
        Me.tgbDeleteAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tgbDeleteAll.Image = Global.VelnoMex.Component.My.Resources.VelnoMex_Mini.deleteAll
        Me.tgbDeleteAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tgbDeleteAll.Name = "tgbDeleteAll"
        Me.tgbDeleteAll.Size = New System.Drawing.Size(23, 22)
        Me.tgbDeleteAll.Text = "清空列表"
        '
        'TsbtnReflesh
        '
        Me.TsbtnReflesh.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.TsbtnReflesh.Image = Global.VelnoMex.Component.My.Resources.VelnoMex_Mini.reflesh1
        Me.TsbtnReflesh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.TsbtnReflesh.Name = "TsbtnReflesh"
        Me.TsbtnReflesh.Size = New System.Drawing.Size(23, 22)
        Me.TsbtnReflesh.Text = "刷新"
        '
        'tsBtnFullname
        '
        Me.tsBtnFullname.CheckOnClick = True
        Me.tsBtnFullname.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsBtnFullname.Image = Global.VelnoMex.Component.My.Resources.VelnoMex_Mini.fullName
        Me.tsBtnFullname.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsBtnFullname.Name = "tsBtnFullname"
        Me.tsBtnFullname.Size = New System.Drawing.Size(23, 22)
        Me.tsBtnFullname.Text = "全名称"
        '
        'ckLBoxBook
        '
        Me.ckLBoxBook.AllowDrop = True
        Me.ckLBoxBook.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ckLBoxBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ckLBoxBook.FormattingEnabled = True
        Me.ckLBoxBook.HorizontalScrollbar = True
        Me.ckLBoxBook.Location = New System.Drawing.Point(0, 0)
        Me.ckLBoxBook.Name = "ckLBoxBook"
        Me.ckLBoxBook.Size = New System.Drawing.Size(214, 262)
        Me.ckLBoxBook.TabIndex = 50
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(70, 125)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(75, 36)
        Me.btnAdd.TabIndex = 52
        Me.btnAdd.Text = "添加文件"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.添加文件ToolStripMenuItem, Me.删除文件ToolStripMenuItem, Me.清空列表ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(125, 70)
        '
        '添加文件ToolStripMenuItem
        '
        Me.添加文件ToolStripMenuItem.Name = "添加文件ToolStripMenuItem"
        Me.添加文件ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.添加文件ToolStripMenuItem.Text = "添加文件"
        '
        '删除文件ToolStripMenuItem
        '
        Me.删除文件ToolStripMenuItem.Name = "删除文件ToolStripMenuItem"
        Me.删除文件ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.删除文件ToolStripMenuItem.Text = "删除文件"
        '
        '清空列表ToolStripMenuItem
        '
        Me.清空列表ToolStripMenuItem.Name = "清空列表ToolStripMenuItem"
        Me.清空列表ToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
        Me.清空列表ToolStripMenuItem.Text = "清空列表"
        '
        'FilesSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.ckLBoxBook)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "FilesSelect"
        Me.Size = New System.Drawing.Size(214, 287)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents TslblCount As ToolStripLabel
    Friend WithEvents TsbtnCheckAll As ToolStripButton
    Friend WithEvents TsbtnOpenFile As ToolStripButton
    Friend WithEvents TsbtnReflesh As ToolStripButton
    Friend WithEvents ckLBoxBook As CheckedListBox
    Friend WithEvents tsBtnFullname As ToolStripButton
    Friend WithEvents tgbDeleteAll As ToolStripButton
    Friend WithEvents tgbDelete As ToolStripButton
    Friend WithEvents btnAdd As Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 添加文件ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 删除文件ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 清空列表ToolStripMenuItem As ToolStripMenuItem
End Class
