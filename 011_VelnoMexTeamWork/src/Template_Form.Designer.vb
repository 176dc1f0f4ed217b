<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Template_Form
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Template_Form))
        Me.ToolStripBtns = New System.Windows.Forms.ToolStrip()
        Me.toolNew = New System.Windows.Forms.ToolStripButton()
        Me.toolEdit = New System.Windows.Forms.ToolStripButton()
        Me.toolDel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolUp = New System.Windows.Forms.ToolStripButton()
        Me.toolDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolOpen = New System.Windows.Forms.ToolStripButton()
        Me.Lv_Item = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList_Icons = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripBtns.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripBtns
        '
        Me.ToolStripBtns.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStripBtns.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStripBtns.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStripBtns.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolNew, Me.toolEdit, Me.toolDel, Me.ToolStripSeparator3, Me.toolUp, Me.toolDown, Me.ToolStripSeparator1, Me.toolOpen})
        Me.ToolStripBtns.Location = New System.Drawing.Point(20, 17)
        Me.ToolStripBtns.Name = "ToolStripBtns"
        Me.ToolStripBtns.Size = New System.Drawing.Size(315, 31)
        Me.ToolStripBtns.TabIndex = 21
        Me.ToolStripBtns.Text = "ToolStrip1"
        '
        'toolNew
        '
        Me.toolNew.Image = My.Resources.Resources.add
        Me.toolNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolNew.Name = "toolNew"
        Me.toolNew.Size = New System.Drawing.Size(60, 28)
        Me.toolNew.Text = "新建"
        '
        'toolEdit
        '
        Me.toolEdit.Enabled = False
        Me.toolEdit.Image = My.Resources.Resources.edit
        Me.toolEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolEdit.Name = "toolEdit"
        Me.toolEdit.Size = New System.Drawing.Size(60, 28)
        Me.toolEdit.Text = "编辑"
        Me.toolEdit.Visible = False
        '
        'toolDel
        '
        Me.toolDel.Enabled = False
        Me.toolDel.Image = My.Resources.Resources.del
        Me.toolDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDel.Name = "toolDel"
        Me.toolDel.Size = New System.Drawing.Size(60, 28)
        Me.toolDel.Text = "删除"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'toolUp
        '
        Me.toolUp.Enabled = False
        Me.toolUp.Image = My.Resources.Resources.up
        Me.toolUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolUp.Name = "toolUp"
        Me.toolUp.Size = New System.Drawing.Size(60, 28)
        Me.toolUp.Text = "上移"
        '
        'toolDown
        '
        Me.toolDown.Enabled = False
        Me.toolDown.Image = My.Resources.Resources.down
        Me.toolDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.toolDown.Name = "toolDown"
        Me.toolDown.Size = New System.Drawing.Size(60, 28)
        Me.toolDown.Text = "下移"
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
        Me.toolOpen.Size = New System.Drawing.Size(60, 28)
        Me.toolOpen.Text = "应用"
        '
        'Lv_Item
        '
        Me.Lv_Item.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Lv_Item.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Lv_Item.FullRowSelect = True
        Me.Lv_Item.HideSelection = False
        Me.Lv_Item.Location = New System.Drawing.Point(20, 51)
        Me.Lv_Item.MultiSelect = False
        Me.Lv_Item.Name = "Lv_Item"
        Me.Lv_Item.Size = New System.Drawing.Size(619, 308)
        Me.Lv_Item.TabIndex = 20
        Me.Lv_Item.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsOpen, Me.ToolStripSeparator2, Me.tsEdit, Me.tsDel})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(149, 76)
        '
        'tsOpen
        '
        Me.tsOpen.Name = "tsOpen"
        Me.tsOpen.Size = New System.Drawing.Size(148, 22)
        Me.tsOpen.Text = "应用"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(145, 6)
        '
        'tsEdit
        '
        Me.tsEdit.Name = "tsEdit"
        Me.tsEdit.Size = New System.Drawing.Size(148, 22)
        Me.tsEdit.Text = "打开底稿文件"
        '
        'tsDel
        '
        Me.tsDel.Name = "tsDel"
        Me.tsDel.Size = New System.Drawing.Size(148, 22)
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
        'Template_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 378)
        Me.Controls.Add(Me.ToolStripBtns)
        Me.Controls.Add(Me.Lv_Item)
        Me.Font = New System.Drawing.Font("宋体", 10.5!)
        Me.Name = "Template_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "底稿管理"
        Me.ToolStripBtns.ResumeLayout(False)
        Me.ToolStripBtns.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStripBtns As ToolStrip
    Friend WithEvents toolNew As ToolStripButton
    Friend WithEvents toolEdit As ToolStripButton
    Friend WithEvents toolUp As ToolStripButton
    Friend WithEvents toolDown As ToolStripButton
    Friend WithEvents toolDel As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents toolOpen As ToolStripButton
    Friend WithEvents Lv_Item As ListView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsOpen As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsEdit As ToolStripMenuItem
    Friend WithEvents tsDel As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ImageList_Icons As ImageList
End Class
