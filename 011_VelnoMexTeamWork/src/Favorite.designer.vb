<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Favorite
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Favorite))
        Me.Lv_Item = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ImageList_Icons = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripBtns = New System.Windows.Forms.ToolStrip()
        Me.toolNew = New System.Windows.Forms.ToolStripButton()
        Me.toolEdit = New System.Windows.Forms.ToolStripButton()
        Me.toolUp = New System.Windows.Forms.ToolStripButton()
        Me.toolDown = New System.Windows.Forms.ToolStripButton()
        Me.toolDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolOpen = New System.Windows.Forms.ToolStripButton()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStripTree = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.新建分组ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.重命名分组ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除分组ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.上移ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.下移ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ToolStripBtns.SuspendLayout()
        Me.ContextMenuStripTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'Lv_Item
        '
        Me.Lv_Item.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Lv_Item.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Lv_Item.FullRowSelect = True
        Me.Lv_Item.HideSelection = False
        Me.Lv_Item.Location = New System.Drawing.Point(155, 40)
        Me.Lv_Item.MultiSelect = False
        Me.Lv_Item.Name = "Lv_Item"
        Me.Lv_Item.Size = New System.Drawing.Size(564, 347)
        Me.Lv_Item.TabIndex = 4
        Me.Lv_Item.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsOpen, Me.ToolStripSeparator2, Me.tsEdit, Me.tsDel})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(109, 82)
        '
        'tsOpen
        '
        Me.tsOpen.Name = "tsOpen"
        Me.tsOpen.Size = New System.Drawing.Size(108, 24)
        Me.tsOpen.Text = "打开"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(105, 6)
        '
        'tsEdit
        '
        Me.tsEdit.Name = "tsEdit"
        Me.tsEdit.Size = New System.Drawing.Size(108, 24)
        Me.tsEdit.Text = "编辑"
        '
        'tsDel
        '
        Me.tsDel.Name = "tsDel"
        Me.tsDel.Size = New System.Drawing.Size(108, 24)
        Me.tsDel.Text = "删除"
        '
        'ImageList_Icons
        '
        Me.ImageList_Icons.ImageStream = CType(resources.GetObject("ImageList_Icons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_Icons.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_Icons.Images.SetKeyName(0, "f6.png")
        Me.ImageList_Icons.Images.SetKeyName(1, "excelFile 16px.png")
        Me.ImageList_Icons.Images.SetKeyName(2, "FileNew.png")
        '
        'ToolStripBtns
        '
        Me.ToolStripBtns.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ToolStripBtns.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripBtns.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripBtns.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripBtns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolNew, Me.toolEdit, Me.toolUp, Me.toolDown, Me.toolDel, Me.ToolStripSeparator1, Me.toolOpen})
        Me.ToolStripBtns.Location = New System.Drawing.Point(155, 6)
        Me.ToolStripBtns.Name = "ToolStripBtns"
        Me.ToolStripBtns.Size = New System.Drawing.Size(411, 31)
        Me.ToolStripBtns.TabIndex = 19
        Me.ToolStripBtns.Text = "ToolStrip1"
        '
        'toolNew
        '
        Me.toolNew.Image = My.Resources.Resources.add
        Me.toolNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNew.Name = "toolNew"
        Me.toolNew.Size = New System.Drawing.Size(67, 28)
        Me.toolNew.Text = "新建"
        '
        'toolEdit
        '
        Me.toolEdit.Enabled = False
        Me.toolEdit.Image = My.Resources.Resources.edit
        Me.toolEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolEdit.Name = "toolEdit"
        Me.toolEdit.Size = New System.Drawing.Size(67, 28)
        Me.toolEdit.Text = "编辑"
        '
        'toolUp
        '
        Me.toolUp.Enabled = False
        Me.toolUp.Image = My.Resources.Resources.up
        Me.toolUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolUp.Name = "toolUp"
        Me.toolUp.Size = New System.Drawing.Size(67, 28)
        Me.toolUp.Text = "上移"
        '
        'toolDown
        '
        Me.toolDown.Enabled = False
        Me.toolDown.Image = My.Resources.Resources.down
        Me.toolDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDown.Name = "toolDown"
        Me.toolDown.Size = New System.Drawing.Size(67, 28)
        Me.toolDown.Text = "下移"
        '
        'toolDel
        '
        Me.toolDel.Enabled = False
        Me.toolDel.Image = My.Resources.Resources.del
        Me.toolDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDel.Name = "toolDel"
        Me.toolDel.Size = New System.Drawing.Size(67, 28)
        Me.toolDel.Text = "删除"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'toolOpen
        '
        Me.toolOpen.Enabled = False
        Me.toolOpen.Image = My.Resources.Resources.exec
        Me.toolOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolOpen.Name = "toolOpen"
        Me.toolOpen.Size = New System.Drawing.Size(67, 28)
        Me.toolOpen.Text = "打开"
        '
        'TreeView1
        '
        Me.TreeView1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStripTree
        Me.TreeView1.Location = New System.Drawing.Point(12, 12)
        Me.TreeView1.Name = "TreeView1"
        Me.TreeView1.ShowPlusMinus = False
        Me.TreeView1.Size = New System.Drawing.Size(137, 373)
        Me.TreeView1.TabIndex = 21
        '
        'ContextMenuStripTree
        '
        Me.ContextMenuStripTree.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStripTree.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建分组ToolStripMenuItem, Me.ToolStripSeparator3, Me.重命名分组ToolStripMenuItem, Me.删除分组ToolStripMenuItem, Me.ToolStripSeparator4, Me.上移ToolStripMenuItem, Me.下移ToolStripMenuItem})
        Me.ContextMenuStripTree.Name = "ContextMenuStrip2"
        Me.ContextMenuStripTree.Size = New System.Drawing.Size(154, 136)
        '
        '新建分组ToolStripMenuItem
        '
        Me.新建分组ToolStripMenuItem.Name = "新建分组ToolStripMenuItem"
        Me.新建分组ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.新建分组ToolStripMenuItem.Text = "新建分组"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(150, 6)
        '
        '重命名分组ToolStripMenuItem
        '
        Me.重命名分组ToolStripMenuItem.Name = "重命名分组ToolStripMenuItem"
        Me.重命名分组ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.重命名分组ToolStripMenuItem.Text = "重命名分组"
        '
        '删除分组ToolStripMenuItem
        '
        Me.删除分组ToolStripMenuItem.Name = "删除分组ToolStripMenuItem"
        Me.删除分组ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.删除分组ToolStripMenuItem.Text = "删除分组"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(150, 6)
        '
        '上移ToolStripMenuItem
        '
        Me.上移ToolStripMenuItem.Name = "上移ToolStripMenuItem"
        Me.上移ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.上移ToolStripMenuItem.Text = "向上移动"
        '
        '下移ToolStripMenuItem
        '
        Me.下移ToolStripMenuItem.Name = "下移ToolStripMenuItem"
        Me.下移ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.下移ToolStripMenuItem.Text = "向下移动"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Favorite_128.png")
        Me.ImageList1.Images.SetKeyName(1, "f6.png")
        '
        'Favorite
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(731, 397)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.ToolStripBtns)
        Me.Controls.Add(Me.Lv_Item)
        Me.Font = New System.Drawing.Font("宋体", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Name = "Favorite"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "本地-收藏夹"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ToolStripBtns.ResumeLayout(False)
        Me.ToolStripBtns.PerformLayout()
        Me.ContextMenuStripTree.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Lv_Item As ListView
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ImageList_Icons As ImageList
    Friend WithEvents ToolStripBtns As ToolStrip
    Friend WithEvents toolOpen As ToolStripButton
    Friend WithEvents toolNew As ToolStripButton
    Friend WithEvents toolEdit As ToolStripButton
    Friend WithEvents toolUp As ToolStripButton
    Friend WithEvents toolDown As ToolStripButton
    Friend WithEvents toolDel As ToolStripButton
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsOpen As ToolStripMenuItem
    Friend WithEvents tsEdit As ToolStripMenuItem
    Friend WithEvents tsDel As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ContextMenuStripTree As ContextMenuStrip
    Friend WithEvents 新建分组ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents 重命名分组ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 删除分组ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents 上移ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 下移ToolStripMenuItem As ToolStripMenuItem
End Class
