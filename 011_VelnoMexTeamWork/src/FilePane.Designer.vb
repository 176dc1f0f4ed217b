<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilePane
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FilePane))
        Me.搜索ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.imageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.打开ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.查看ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.大图标ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.小图标ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.列表ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.详细信息ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.刷新ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.属性ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.imageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.imageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.帮助ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.关于FileExplorerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.工具TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.刷新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.状态栏ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.地址栏ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.大图标ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.详细信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.小图标ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.列表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripSplitButton()
        Me.管理常用路径ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.查看ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsMenuItemDir = New System.Windows.Forms.ToolStripMenuItem()
        Me.关闭ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.打开ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.属性ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.toolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRN = New System.Windows.Forms.ToolStripDropDownButton()
        Me.导出文件列表ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.根据列表重命名ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.tsMenu = New System.Windows.Forms.ToolStripSplitButton()
        Me.Excel文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treeView1 = New System.Windows.Forms.TreeView()
        Me.listView1 = New System.Windows.Forms.ListView()
        Me.columnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.columnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.contextMenuStrip1.SuspendLayout()
        Me.toolStrip2.SuspendLayout()
        Me.menuStrip1.SuspendLayout()
        Me.statusStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        '搜索ToolStripMenuItem
        '
        Me.搜索ToolStripMenuItem.Name = "搜索ToolStripMenuItem"
        Me.搜索ToolStripMenuItem.Size = New System.Drawing.Size(122, 26)
        Me.搜索ToolStripMenuItem.Text = "暂无"
        '
        'imageList1
        '
        Me.imageList1.ImageStream = CType(resources.GetObject("imageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList1.TransparentColor = System.Drawing.SystemColors.Control
        Me.imageList1.Images.SetKeyName(0, "driver.ico")
        Me.imageList1.Images.SetKeyName(1, "cdrom.ico")
        Me.imageList1.Images.SetKeyName(2, "folder1.ico")
        Me.imageList1.Images.SetKeyName(3, "folder2.ico")
        Me.imageList1.Images.SetKeyName(4, "folder10.ico")
        Me.imageList1.Images.SetKeyName(5, "folder20.ico")
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开ToolStripMenuItem1, Me.ToolStripMenuItemRename, Me.删除ToolStripMenuItem2, Me.查看ToolStripMenuItem1, Me.刷新ToolStripMenuItem1, Me.toolStripMenuItem3, Me.属性ToolStripMenuItem1})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.Size = New System.Drawing.Size(124, 154)
        '
        '打开ToolStripMenuItem1
        '
        Me.打开ToolStripMenuItem1.Name = "打开ToolStripMenuItem1"
        Me.打开ToolStripMenuItem1.Size = New System.Drawing.Size(123, 24)
        Me.打开ToolStripMenuItem1.Text = "打开"
        '
        'ToolStripMenuItemRename
        '
        Me.ToolStripMenuItemRename.Name = "ToolStripMenuItemRename"
        Me.ToolStripMenuItemRename.Size = New System.Drawing.Size(123, 24)
        Me.ToolStripMenuItemRename.Text = "重命名"
        '
        '删除ToolStripMenuItem2
        '
        Me.删除ToolStripMenuItem2.Name = "删除ToolStripMenuItem2"
        Me.删除ToolStripMenuItem2.Size = New System.Drawing.Size(123, 24)
        Me.删除ToolStripMenuItem2.Text = "删除"
        '
        '查看ToolStripMenuItem1
        '
        Me.查看ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.大图标ToolStripMenuItem1, Me.小图标ToolStripMenuItem1, Me.列表ToolStripMenuItem1, Me.详细信息ToolStripMenuItem1})
        Me.查看ToolStripMenuItem1.Name = "查看ToolStripMenuItem1"
        Me.查看ToolStripMenuItem1.Size = New System.Drawing.Size(123, 24)
        Me.查看ToolStripMenuItem1.Text = "查看"
        '
        '大图标ToolStripMenuItem1
        '
        Me.大图标ToolStripMenuItem1.Checked = True
        Me.大图标ToolStripMenuItem1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.大图标ToolStripMenuItem1.Name = "大图标ToolStripMenuItem1"
        Me.大图标ToolStripMenuItem1.Size = New System.Drawing.Size(152, 26)
        Me.大图标ToolStripMenuItem1.Text = "大图标"
        '
        '小图标ToolStripMenuItem1
        '
        Me.小图标ToolStripMenuItem1.Enabled = False
        Me.小图标ToolStripMenuItem1.Name = "小图标ToolStripMenuItem1"
        Me.小图标ToolStripMenuItem1.Size = New System.Drawing.Size(152, 26)
        Me.小图标ToolStripMenuItem1.Text = "小图标"
        '
        '列表ToolStripMenuItem1
        '
        Me.列表ToolStripMenuItem1.Enabled = False
        Me.列表ToolStripMenuItem1.Name = "列表ToolStripMenuItem1"
        Me.列表ToolStripMenuItem1.Size = New System.Drawing.Size(152, 26)
        Me.列表ToolStripMenuItem1.Text = "列表"
        '
        '详细信息ToolStripMenuItem1
        '
        Me.详细信息ToolStripMenuItem1.Name = "详细信息ToolStripMenuItem1"
        Me.详细信息ToolStripMenuItem1.Size = New System.Drawing.Size(152, 26)
        Me.详细信息ToolStripMenuItem1.Text = "详细信息"
        '
        '刷新ToolStripMenuItem1
        '
        Me.刷新ToolStripMenuItem1.Name = "刷新ToolStripMenuItem1"
        Me.刷新ToolStripMenuItem1.Size = New System.Drawing.Size(123, 24)
        Me.刷新ToolStripMenuItem1.Text = "刷新"
        '
        'toolStripMenuItem3
        '
        Me.toolStripMenuItem3.Name = "toolStripMenuItem3"
        Me.toolStripMenuItem3.Size = New System.Drawing.Size(120, 6)
        '
        '属性ToolStripMenuItem1
        '
        Me.属性ToolStripMenuItem1.Name = "属性ToolStripMenuItem1"
        Me.属性ToolStripMenuItem1.Size = New System.Drawing.Size(123, 24)
        Me.属性ToolStripMenuItem1.Text = "属性"
        '
        'imageList3
        '
        Me.imageList3.ImageStream = CType(resources.GetObject("imageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList3.TransparentColor = System.Drawing.SystemColors.Control
        Me.imageList3.Images.SetKeyName(0, "driver.ico")
        Me.imageList3.Images.SetKeyName(1, "cdrom.ico")
        Me.imageList3.Images.SetKeyName(2, "folder.ico")
        Me.imageList3.Images.SetKeyName(3, "f6.png")
        Me.imageList3.Images.SetKeyName(4, "f4.png")
        Me.imageList3.Images.SetKeyName(5, "f3.png")
        Me.imageList3.Images.SetKeyName(6, "f3.ico")
        Me.imageList3.Images.SetKeyName(7, "folder00.ico")
        Me.imageList3.Images.SetKeyName(8, "folder1.ico")
        '
        'imageList2
        '
        Me.imageList2.ImageStream = CType(resources.GetObject("imageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList2.TransparentColor = System.Drawing.SystemColors.Control
        Me.imageList2.Images.SetKeyName(0, "driver.ico")
        Me.imageList2.Images.SetKeyName(1, "cdrom.ico")
        Me.imageList2.Images.SetKeyName(2, "folder.ico")
        Me.imageList2.Images.SetKeyName(3, "folder00.ico")
        '
        '帮助ToolStripMenuItem
        '
        Me.帮助ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.关于FileExplorerToolStripMenuItem})
        Me.帮助ToolStripMenuItem.Name = "帮助ToolStripMenuItem"
        Me.帮助ToolStripMenuItem.Size = New System.Drawing.Size(75, 24)
        Me.帮助ToolStripMenuItem.Text = "帮助(&H)"
        '
        '关于FileExplorerToolStripMenuItem
        '
        Me.关于FileExplorerToolStripMenuItem.Name = "关于FileExplorerToolStripMenuItem"
        Me.关于FileExplorerToolStripMenuItem.Size = New System.Drawing.Size(122, 26)
        Me.关于FileExplorerToolStripMenuItem.Text = "关于"
        '
        '工具TToolStripMenuItem
        '
        Me.工具TToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.搜索ToolStripMenuItem})
        Me.工具TToolStripMenuItem.Name = "工具TToolStripMenuItem"
        Me.工具TToolStripMenuItem.Size = New System.Drawing.Size(72, 24)
        Me.工具TToolStripMenuItem.Text = "工具(&T)"
        '
        'toolStripButton7
        '
        Me.toolStripButton7.Image = CType(resources.GetObject("toolStripButton7.Image"), System.Drawing.Image)
        Me.toolStripButton7.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.toolStripButton7.Name = "toolStripButton7"
        Me.toolStripButton7.Size = New System.Drawing.Size(63, 25)
        Me.toolStripButton7.Text = "前往"
        Me.toolStripButton7.ToolTipText = "前往"
        '
        '刷新ToolStripMenuItem
        '
        Me.刷新ToolStripMenuItem.Name = "刷新ToolStripMenuItem"
        Me.刷新ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.刷新ToolStripMenuItem.Text = "刷新"
        '
        'toolStripComboBox1
        '
        Me.toolStripComboBox1.AutoSize = False
        Me.toolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.toolStripComboBox1.Name = "toolStripComboBox1"
        Me.toolStripComboBox1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.toolStripComboBox1.Size = New System.Drawing.Size(239, 28)
        '
        '状态栏ToolStripMenuItem
        '
        Me.状态栏ToolStripMenuItem.Checked = True
        Me.状态栏ToolStripMenuItem.CheckOnClick = True
        Me.状态栏ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.状态栏ToolStripMenuItem.Name = "状态栏ToolStripMenuItem"
        Me.状态栏ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.状态栏ToolStripMenuItem.Text = "状态栏"
        '
        'toolStripMenuItem2
        '
        Me.toolStripMenuItem2.Name = "toolStripMenuItem2"
        Me.toolStripMenuItem2.Size = New System.Drawing.Size(149, 6)
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(149, 6)
        '
        '地址栏ToolStripMenuItem
        '
        Me.地址栏ToolStripMenuItem.Checked = True
        Me.地址栏ToolStripMenuItem.CheckOnClick = True
        Me.地址栏ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.地址栏ToolStripMenuItem.Name = "地址栏ToolStripMenuItem"
        Me.地址栏ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.地址栏ToolStripMenuItem.Text = "地址栏"
        '
        '大图标ToolStripMenuItem
        '
        Me.大图标ToolStripMenuItem.Checked = True
        Me.大图标ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.大图标ToolStripMenuItem.Name = "大图标ToolStripMenuItem"
        Me.大图标ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.大图标ToolStripMenuItem.Text = "大图标"
        '
        '详细信息ToolStripMenuItem
        '
        Me.详细信息ToolStripMenuItem.Name = "详细信息ToolStripMenuItem"
        Me.详细信息ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.详细信息ToolStripMenuItem.Text = "详细信息"
        '
        '小图标ToolStripMenuItem
        '
        Me.小图标ToolStripMenuItem.Enabled = False
        Me.小图标ToolStripMenuItem.Name = "小图标ToolStripMenuItem"
        Me.小图标ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.小图标ToolStripMenuItem.Text = "小图标"
        '
        '列表ToolStripMenuItem
        '
        Me.列表ToolStripMenuItem.Enabled = False
        Me.列表ToolStripMenuItem.Name = "列表ToolStripMenuItem"
        Me.列表ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.列表ToolStripMenuItem.Text = "列表"
        '
        'toolStrip2
        '
        Me.toolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton14, Me.toolStripComboBox1, Me.toolStripButton7, Me.ToolStripButton3, Me.ToolStripButton4})
        Me.toolStrip2.Location = New System.Drawing.Point(0, 28)
        Me.toolStrip2.Name = "toolStrip2"
        Me.toolStrip2.Padding = New System.Windows.Forms.Padding(13, 0, 1, 0)
        Me.toolStrip2.Size = New System.Drawing.Size(549, 28)
        Me.toolStrip2.TabIndex = 13
        Me.toolStrip2.Text = "toolStrip2"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(29, 25)
        Me.ToolStripButton14.Text = "ToolStripButton14"
        Me.ToolStripButton14.Visible = False
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(63, 25)
        Me.ToolStripButton3.Text = "向上"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.管理常用路径ToolStripMenuItem})
        Me.ToolStripButton4.Image = Global.VelnoMex.TeamWork.My.Resources.Resources.add_32px
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(39, 25)
        Me.ToolStripButton4.Text = "添加本路径到常用"
        '
        '管理常用路径ToolStripMenuItem
        '
        Me.管理常用路径ToolStripMenuItem.Name = "管理常用路径ToolStripMenuItem"
        Me.管理常用路径ToolStripMenuItem.Size = New System.Drawing.Size(182, 26)
        Me.管理常用路径ToolStripMenuItem.Text = "管理常用路径"
        '
        '查看ToolStripMenuItem
        '
        Me.查看ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.地址栏ToolStripMenuItem, Me.状态栏ToolStripMenuItem, Me.TsMenuItemDir, Me.toolStripMenuItem1, Me.大图标ToolStripMenuItem, Me.小图标ToolStripMenuItem, Me.列表ToolStripMenuItem, Me.详细信息ToolStripMenuItem, Me.toolStripMenuItem2, Me.刷新ToolStripMenuItem})
        Me.查看ToolStripMenuItem.Name = "查看ToolStripMenuItem"
        Me.查看ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.查看ToolStripMenuItem.Size = New System.Drawing.Size(73, 24)
        Me.查看ToolStripMenuItem.Text = "查看(&V)"
        '
        'TsMenuItemDir
        '
        Me.TsMenuItemDir.CheckOnClick = True
        Me.TsMenuItemDir.Name = "TsMenuItemDir"
        Me.TsMenuItemDir.Size = New System.Drawing.Size(152, 26)
        Me.TsMenuItemDir.Text = "导航栏"
        '
        '关闭ToolStripMenuItem
        '
        Me.关闭ToolStripMenuItem.Name = "关闭ToolStripMenuItem"
        Me.关闭ToolStripMenuItem.Size = New System.Drawing.Size(122, 26)
        Me.关闭ToolStripMenuItem.Text = "关闭"
        '
        'menuStrip1
        '
        Me.menuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.menuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.文件ToolStripMenuItem, Me.查看ToolStripMenuItem, Me.工具TToolStripMenuItem, Me.帮助ToolStripMenuItem})
        Me.menuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.menuStrip1.Name = "menuStrip1"
        Me.menuStrip1.Size = New System.Drawing.Size(549, 28)
        Me.menuStrip1.TabIndex = 10
        Me.menuStrip1.Text = "menuStrip1"
        '
        '文件ToolStripMenuItem
        '
        Me.文件ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开ToolStripMenuItem, Me.ToolStripSeparator1, Me.属性ToolStripMenuItem, Me.toolStripSeparator2, Me.关闭ToolStripMenuItem})
        Me.文件ToolStripMenuItem.Name = "文件ToolStripMenuItem"
        Me.文件ToolStripMenuItem.Size = New System.Drawing.Size(71, 24)
        Me.文件ToolStripMenuItem.Text = "文件(&F)"
        '
        '打开ToolStripMenuItem
        '
        Me.打开ToolStripMenuItem.Name = "打开ToolStripMenuItem"
        Me.打开ToolStripMenuItem.Size = New System.Drawing.Size(122, 26)
        Me.打开ToolStripMenuItem.Text = "打开"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(119, 6)
        '
        '属性ToolStripMenuItem
        '
        Me.属性ToolStripMenuItem.Name = "属性ToolStripMenuItem"
        Me.属性ToolStripMenuItem.Size = New System.Drawing.Size(122, 26)
        Me.属性ToolStripMenuItem.Text = "属性"
        '
        'toolStripSeparator2
        '
        Me.toolStripSeparator2.Name = "toolStripSeparator2"
        Me.toolStripSeparator2.Size = New System.Drawing.Size(119, 6)
        '
        'statusStrip1
        '
        Me.statusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripStatusLabel1, Me.toolStripStatusLabel3, Me.toolStripStatusLabel2})
        Me.statusStrip1.Location = New System.Drawing.Point(0, 549)
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.statusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.statusStrip1.Size = New System.Drawing.Size(549, 26)
        Me.statusStrip1.TabIndex = 15
        Me.statusStrip1.Text = "statusStrip1"
        '
        'toolStripStatusLabel1
        '
        Me.toolStripStatusLabel1.Name = "toolStripStatusLabel1"
        Me.toolStripStatusLabel1.Size = New System.Drawing.Size(0, 20)
        '
        'toolStripStatusLabel3
        '
        Me.toolStripStatusLabel3.Name = "toolStripStatusLabel3"
        Me.toolStripStatusLabel3.Size = New System.Drawing.Size(445, 20)
        Me.toolStripStatusLabel3.Spring = True
        '
        'toolStripStatusLabel2
        '
        Me.toolStripStatusLabel2.IsLink = True
        Me.toolStripStatusLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.toolStripStatusLabel2.LinkColor = System.Drawing.Color.Black
        Me.toolStripStatusLabel2.Name = "toolStripStatusLabel2"
        Me.toolStripStatusLabel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.toolStripStatusLabel2.Size = New System.Drawing.Size(84, 20)
        Me.toolStripStatusLabel2.Text = "文件管理器"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ToolStripButtonOpen, Me.ToolStripButtonClose, Me.ToolStripSeparator3, Me.ToolStripButtonExport, Me.ToolStripButtonRN, Me.ToolStripSeparator5, Me.ToolStripButton2, Me.tsMenu})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 56)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(13, 0, 11, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(549, 27)
        Me.ToolStrip1.TabIndex = 16
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripButton1.Text = "前往当前工作簿所在目录"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOpen.Image = CType(resources.GetObject("ToolStripButtonOpen.Image"), System.Drawing.Image)
        Me.ToolStripButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        Me.ToolStripButtonOpen.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripButtonOpen.Text = "打开此文件夹的全部Excel文件 (xls , xlsx)"
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripButtonClose.Text = "关闭此文件夹的全部Excel文件(xls , xlsx)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'ToolStripButtonExport
        '
        Me.ToolStripButtonExport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonExport.Image = CType(resources.GetObject("ToolStripButtonExport.Image"), System.Drawing.Image)
        Me.ToolStripButtonExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExport.Name = "ToolStripButtonExport"
        Me.ToolStripButtonExport.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripButtonExport.Text = "导出文件路径，可建立链接"
        '
        'ToolStripButtonRN
        '
        Me.ToolStripButtonRN.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonRN.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.导出文件列表ToolStripMenuItem, Me.根据列表重命名ToolStripMenuItem})
        Me.ToolStripButtonRN.Image = CType(resources.GetObject("ToolStripButtonRN.Image"), System.Drawing.Image)
        Me.ToolStripButtonRN.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRN.Name = "ToolStripButtonRN"
        Me.ToolStripButtonRN.Size = New System.Drawing.Size(34, 24)
        Me.ToolStripButtonRN.Text = "批量文件改名"
        '
        '导出文件列表ToolStripMenuItem
        '
        Me.导出文件列表ToolStripMenuItem.Name = "导出文件列表ToolStripMenuItem"
        Me.导出文件列表ToolStripMenuItem.Size = New System.Drawing.Size(210, 26)
        Me.导出文件列表ToolStripMenuItem.Text = "1.导出文件列表"
        '
        '根据列表重命名ToolStripMenuItem
        '
        Me.根据列表重命名ToolStripMenuItem.Name = "根据列表重命名ToolStripMenuItem"
        Me.根据列表重命名ToolStripMenuItem.Size = New System.Drawing.Size(210, 26)
        Me.根据列表重命名ToolStripMenuItem.Text = "2.根据列表重命名"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        Me.ToolStripSeparator5.Visible = False
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripButton2.Tag = "对此文件夹下的excel文件进行批量查找替换"
        Me.ToolStripButton2.Text = "批量查找替换"
        Me.ToolStripButton2.Visible = False
        '
        'tsMenu
        '
        Me.tsMenu.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Excel文件ToolStripMenuItem, Me.ToolStripSeparator7, Me.ToolStripMenuItem5, Me.ToolStripSeparator6, Me.ToolStripMenuItem4})
        Me.tsMenu.Image = CType(resources.GetObject("tsMenu.Image"), System.Drawing.Image)
        Me.tsMenu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsMenu.Name = "tsMenu"
        Me.tsMenu.Size = New System.Drawing.Size(78, 24)
        Me.tsMenu.Text = "显示"
        Me.tsMenu.ToolTipText = "启用文件过滤"
        '
        'Excel文件ToolStripMenuItem
        '
        Me.Excel文件ToolStripMenuItem.Name = "Excel文件ToolStripMenuItem"
        Me.Excel文件ToolStripMenuItem.Size = New System.Drawing.Size(251, 26)
        Me.Excel文件ToolStripMenuItem.Text = "显示文件(.xls.xlsx)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(248, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(251, 26)
        Me.ToolStripMenuItem5.Text = "管理过滤器"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(248, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Checked = True
        Me.ToolStripMenuItem4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(251, 26)
        Me.ToolStripMenuItem4.Text = "透视子目录（最深5层）"
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitContainer1.Location = New System.Drawing.Point(0, 83)
        Me.splitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.Controls.Add(Me.treeView1)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.listView1)
        Me.splitContainer1.Size = New System.Drawing.Size(549, 466)
        Me.splitContainer1.SplitterDistance = 130
        Me.splitContainer1.SplitterWidth = 3
        Me.splitContainer1.TabIndex = 17
        '
        'treeView1
        '
        Me.treeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treeView1.ImageIndex = 2
        Me.treeView1.ImageList = Me.imageList1
        Me.treeView1.Indent = 10
        Me.treeView1.ItemHeight = 22
        Me.treeView1.LineColor = System.Drawing.Color.White
        Me.treeView1.Location = New System.Drawing.Point(0, 0)
        Me.treeView1.Margin = New System.Windows.Forms.Padding(4)
        Me.treeView1.Name = "treeView1"
        Me.treeView1.SelectedImageIndex = 3
        Me.treeView1.Size = New System.Drawing.Size(130, 466)
        Me.treeView1.TabIndex = 0
        '
        'listView1
        '
        Me.listView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3, Me.columnHeader4})
        Me.listView1.ContextMenuStrip = Me.contextMenuStrip1
        Me.listView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.listView1.HideSelection = False
        Me.listView1.LargeImageList = Me.imageList3
        Me.listView1.Location = New System.Drawing.Point(0, 0)
        Me.listView1.Margin = New System.Windows.Forms.Padding(4)
        Me.listView1.Name = "listView1"
        Me.listView1.ShowItemToolTips = True
        Me.listView1.Size = New System.Drawing.Size(416, 466)
        Me.listView1.SmallImageList = Me.imageList2
        Me.listView1.TabIndex = 0
        Me.listView1.UseCompatibleStateImageBehavior = False
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "名称"
        Me.columnHeader1.Width = 210
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "大小"
        Me.columnHeader2.Width = 100
        '
        'columnHeader3
        '
        Me.columnHeader3.Text = "类型"
        Me.columnHeader3.Width = 70
        '
        'columnHeader4
        '
        Me.columnHeader4.Text = "修改日期"
        Me.columnHeader4.Width = 200
        '
        'FilePane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.splitContainer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.toolStrip2)
        Me.Controls.Add(Me.menuStrip1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FilePane"
        Me.Size = New System.Drawing.Size(549, 575)
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.toolStrip2.ResumeLayout(False)
        Me.toolStrip2.PerformLayout()
        Me.menuStrip1.ResumeLayout(False)
        Me.menuStrip1.PerformLayout()
        Me.statusStrip1.ResumeLayout(False)
        Me.statusStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents 搜索ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents imageList1 As ImageList
    Private WithEvents contextMenuStrip1 As ContextMenuStrip
    Private WithEvents 打开ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents 查看ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents 大图标ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents 小图标ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents 列表ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents 详细信息ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents 刷新ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents toolStripMenuItem3 As ToolStripSeparator
    Private WithEvents 属性ToolStripMenuItem1 As ToolStripMenuItem
    Private WithEvents imageList3 As ImageList
    Private WithEvents imageList2 As ImageList
    Private WithEvents 帮助ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 关于FileExplorerToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 工具TToolStripMenuItem As ToolStripMenuItem
    Private WithEvents toolStripButton7 As ToolStripButton
    Private WithEvents 刷新ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents toolStripComboBox1 As ToolStripComboBox
    Private WithEvents 状态栏ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents toolStripMenuItem2 As ToolStripSeparator
    Private WithEvents toolStripMenuItem1 As ToolStripSeparator
    Private WithEvents 地址栏ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 大图标ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 详细信息ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 小图标ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 列表ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents toolStrip2 As ToolStrip
    Private WithEvents 查看ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 关闭ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents menuStrip1 As MenuStrip
    Private WithEvents 文件ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents toolStripSeparator2 As ToolStripSeparator
    Private WithEvents statusStrip1 As StatusStrip
    Private WithEvents toolStripStatusLabel1 As ToolStripStatusLabel
    Private WithEvents toolStripStatusLabel3 As ToolStripStatusLabel
    Private WithEvents toolStripStatusLabel2 As ToolStripStatusLabel
    Friend WithEvents ToolStripButton14 As ToolStripButton
    Friend WithEvents 打开ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStrip1 As ToolStrip
    Private WithEvents splitContainer1 As SplitContainer
    Private WithEvents treeView1 As TreeView
    Private WithEvents listView1 As ListView
    Private WithEvents columnHeader1 As ColumnHeader
    Private WithEvents columnHeader2 As ColumnHeader
    Private WithEvents columnHeader3 As ColumnHeader
    Private WithEvents columnHeader4 As ColumnHeader
    Friend WithEvents ToolStripButtonOpen As ToolStripButton
    Friend WithEvents ToolStripButtonClose As ToolStripButton
    Friend WithEvents ToolStripButtonExport As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents TsMenuItemDir As ToolStripMenuItem
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRename As ToolStripMenuItem
    Friend WithEvents 删除ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButtonRN As ToolStripDropDownButton
    Friend WithEvents 导出文件列表ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 根据列表重命名ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents tsMenu As ToolStripSplitButton
    Friend WithEvents Excel文件ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As ToolStripMenuItem
    Friend WithEvents ToolStripButton4 As ToolStripSplitButton
    Friend WithEvents 管理常用路径ToolStripMenuItem As ToolStripMenuItem
    Private WithEvents 属性ToolStripMenuItem As ToolStripMenuItem
End Class
