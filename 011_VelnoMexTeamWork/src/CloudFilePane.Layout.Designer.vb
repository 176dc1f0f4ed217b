Partial Class CloudFilePane
    Inherits System.Windows.Forms.UserControl

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CloudFilePane))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.打开ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.关闭ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.查看ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.地址栏ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.状态栏ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.刷新ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.工具TToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.设置中心ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsMenu = New System.Windows.Forms.ToolStripSplitButton()
        Me.Excel文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.statusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.toolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.toolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.splitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btnCloudFolder = New System.Windows.Forms.Button()
        Me.btnSharedFolder = New System.Windows.Forms.Button()
        Me.btnRecvFolder = New System.Windows.Forms.Button()
        Me.lvSharedFolder = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.打开ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.共享信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.取消共享3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.查看ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.大图标ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.详细信息ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.imageList3 = New System.Windows.Forms.ImageList(Me.components)
        Me.lvRecvFolder = New System.Windows.Forms.ListView()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.打开ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.重命名ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.另存为ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.取消共享ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvCloundFolder = New System.Windows.Forms.ListView()
        Me.columnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.columnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.contextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.新建ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.文件夹ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EXCEL工作簿ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.打开ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.导入文件ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.另存为ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.分享ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.共享编辑ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.取消共享ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.属性ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.查看历史版本ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.查看ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.大图标ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.小图标ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.列表ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.详细信息ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.toolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.statusStrip1.SuspendLayout()
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainer1.Panel1.SuspendLayout()
        Me.splitContainer1.Panel2.SuspendLayout()
        Me.splitContainer1.SuspendLayout()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.contextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.文件ToolStripMenuItem, Me.查看ToolStripMenuItem, Me.工具TToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(598, 28)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '文件ToolStripMenuItem
        '
        Me.文件ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开ToolStripMenuItem, Me.ToolStripSeparator2, Me.关闭ToolStripMenuItem})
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(119, 6)
        '
        '关闭ToolStripMenuItem
        '
        Me.关闭ToolStripMenuItem.Name = "关闭ToolStripMenuItem"
        Me.关闭ToolStripMenuItem.Size = New System.Drawing.Size(122, 26)
        Me.关闭ToolStripMenuItem.Text = "关闭"
        '
        '查看ToolStripMenuItem
        '
        Me.查看ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.地址栏ToolStripMenuItem, Me.状态栏ToolStripMenuItem, Me.toolStripMenuItem1, Me.刷新ToolStripMenuItem})
        Me.查看ToolStripMenuItem.Name = "查看ToolStripMenuItem"
        Me.查看ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.查看ToolStripMenuItem.Size = New System.Drawing.Size(73, 24)
        Me.查看ToolStripMenuItem.Text = "查看(&V)"
        '
        '地址栏ToolStripMenuItem
        '
        Me.地址栏ToolStripMenuItem.Checked = True
        Me.地址栏ToolStripMenuItem.CheckOnClick = True
        Me.地址栏ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.地址栏ToolStripMenuItem.Name = "地址栏ToolStripMenuItem"
        Me.地址栏ToolStripMenuItem.Size = New System.Drawing.Size(137, 26)
        Me.地址栏ToolStripMenuItem.Text = "地址栏"
        '
        '状态栏ToolStripMenuItem
        '
        Me.状态栏ToolStripMenuItem.Checked = True
        Me.状态栏ToolStripMenuItem.CheckOnClick = True
        Me.状态栏ToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.状态栏ToolStripMenuItem.Name = "状态栏ToolStripMenuItem"
        Me.状态栏ToolStripMenuItem.Size = New System.Drawing.Size(137, 26)
        Me.状态栏ToolStripMenuItem.Text = "状态栏"
        '
        'toolStripMenuItem1
        '
        Me.toolStripMenuItem1.Name = "toolStripMenuItem1"
        Me.toolStripMenuItem1.Size = New System.Drawing.Size(134, 6)
        '
        '刷新ToolStripMenuItem
        '
        Me.刷新ToolStripMenuItem.Name = "刷新ToolStripMenuItem"
        Me.刷新ToolStripMenuItem.Size = New System.Drawing.Size(137, 26)
        Me.刷新ToolStripMenuItem.Text = "刷新"
        '
        '工具TToolStripMenuItem
        '
        Me.工具TToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.设置中心ToolStripMenuItem})
        Me.工具TToolStripMenuItem.Name = "工具TToolStripMenuItem"
        Me.工具TToolStripMenuItem.Size = New System.Drawing.Size(72, 24)
        Me.工具TToolStripMenuItem.Text = "工具(&T)"
        '
        '设置中心ToolStripMenuItem
        '
        Me.设置中心ToolStripMenuItem.Name = "设置中心ToolStripMenuItem"
        Me.设置中心ToolStripMenuItem.Size = New System.Drawing.Size(152, 26)
        Me.设置中心ToolStripMenuItem.Text = "设置中心"
        '
        'toolStrip2
        '
        Me.toolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.toolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton14, Me.toolStripComboBox1, Me.ToolStripButton3, Me.ToolStripButton2, Me.ToolStripButton5})
        Me.toolStrip2.Location = New System.Drawing.Point(0, 28)
        Me.toolStrip2.Name = "toolStrip2"
        Me.toolStrip2.Padding = New System.Windows.Forms.Padding(13, 0, 1, 0)
        Me.toolStrip2.Size = New System.Drawing.Size(598, 28)
        Me.toolStrip2.TabIndex = 14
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
        'toolStripComboBox1
        '
        Me.toolStripComboBox1.AutoSize = False
        Me.toolStripComboBox1.Enabled = False
        Me.toolStripComboBox1.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.toolStripComboBox1.Name = "toolStripComboBox1"
        Me.toolStripComboBox1.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.toolStripComboBox1.Size = New System.Drawing.Size(239, 28)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(63, 25)
        Me.ToolStripButton3.Text = "向上"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton2.Image = My.Resources.Resources._332同步__2_
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(63, 25)
        Me.ToolStripButton2.Text = "刷新"
        Me.ToolStripButton2.ToolTipText = "重进当前目录"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripButton5.Image = My.Resources.Resources.同步__2_
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(93, 25)
        Me.ToolStripButton5.Text = "全部保存"
        Me.ToolStripButton5.ToolTipText = "文件上传并刷新目录"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator4, Me.ToolStripButtonOpen, Me.ToolStripButtonClose, Me.ToolStripSeparator3, Me.ToolStripButtonExport, Me.ToolStripSeparator5, Me.tsMenu})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 56)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(13, 0, 11, 0)
        Me.ToolStrip1.Size = New System.Drawing.Size(598, 27)
        Me.ToolStrip1.TabIndex = 17
        Me.ToolStrip1.Text = "ToolStrip1"
        Me.ToolStrip1.Visible = False
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripButton1.Text = "前往当前工作簿所在目录"
        Me.ToolStripButton1.Visible = False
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
        Me.ToolStripButtonOpen.Visible = False
        '
        'ToolStripButtonClose
        '
        Me.ToolStripButtonClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonClose.Image = CType(resources.GetObject("ToolStripButtonClose.Image"), System.Drawing.Image)
        Me.ToolStripButtonClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonClose.Name = "ToolStripButtonClose"
        Me.ToolStripButtonClose.Size = New System.Drawing.Size(29, 24)
        Me.ToolStripButtonClose.Text = "关闭此文件夹的全部Excel文件(xls , xlsx)"
        Me.ToolStripButtonClose.Visible = False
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
        Me.ToolStripButtonExport.Text = "导出文件列表"
        Me.ToolStripButtonExport.Visible = False
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 27)
        Me.ToolStripSeparator5.Visible = False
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
        Me.ToolStripMenuItem5.Enabled = False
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
        Me.ToolStripMenuItem4.CheckOnClick = True
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(251, 26)
        Me.ToolStripMenuItem4.Text = "透视子目录（最深5层）"
        '
        'statusStrip1
        '
        Me.statusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.statusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.toolStripStatusLabel1, Me.toolStripStatusLabel3, Me.toolStripStatusLabel2})
        Me.statusStrip1.Location = New System.Drawing.Point(0, 549)
        Me.statusStrip1.Name = "statusStrip1"
        Me.statusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.statusStrip1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.statusStrip1.Size = New System.Drawing.Size(598, 26)
        Me.statusStrip1.TabIndex = 18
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
        Me.toolStripStatusLabel3.Size = New System.Drawing.Size(494, 20)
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
        Me.toolStripStatusLabel2.Text = "个人文件库"
        '
        'splitContainer1
        '
        Me.splitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitContainer1.Location = New System.Drawing.Point(0, 56)
        Me.splitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.splitContainer1.Name = "splitContainer1"
        '
        'splitContainer1.Panel1
        '
        Me.splitContainer1.Panel1.BackColor = System.Drawing.SystemColors.MenuBar
        Me.splitContainer1.Panel1.Controls.Add(Me.btnCloudFolder)
        Me.splitContainer1.Panel1.Controls.Add(Me.btnSharedFolder)
        Me.splitContainer1.Panel1.Controls.Add(Me.btnRecvFolder)
        '
        'splitContainer1.Panel2
        '
        Me.splitContainer1.Panel2.Controls.Add(Me.lvSharedFolder)
        Me.splitContainer1.Panel2.Controls.Add(Me.lvRecvFolder)
        Me.splitContainer1.Panel2.Controls.Add(Me.lvCloundFolder)
        Me.splitContainer1.Size = New System.Drawing.Size(598, 493)
        Me.splitContainer1.SplitterDistance = 130
        Me.splitContainer1.SplitterWidth = 1
        Me.splitContainer1.TabIndex = 19
        '
        'btnCloudFolder
        '
        Me.btnCloudFolder.FlatAppearance.BorderSize = 0
        Me.btnCloudFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCloudFolder.Image = My.Resources.Resources.云硬盘
        Me.btnCloudFolder.Location = New System.Drawing.Point(3, 133)
        Me.btnCloudFolder.Name = "btnCloudFolder"
        Me.btnCloudFolder.Size = New System.Drawing.Size(127, 49)
        Me.btnCloudFolder.TabIndex = 5
        Me.btnCloudFolder.Text = firstItem
        Me.btnCloudFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnCloudFolder.UseVisualStyleBackColor = True
        '
        'btnSharedFolder
        '
        Me.btnSharedFolder.FlatAppearance.BorderSize = 0
        Me.btnSharedFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSharedFolder.Image = My.Resources.Resources.文件夹已共享__1_
        Me.btnSharedFolder.Location = New System.Drawing.Point(3, 79)
        Me.btnSharedFolder.Name = "btnSharedFolder"
        Me.btnSharedFolder.Size = New System.Drawing.Size(127, 49)
        Me.btnSharedFolder.TabIndex = 2
        Me.btnSharedFolder.Text = "共享文件夹"
        Me.btnSharedFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSharedFolder.UseVisualStyleBackColor = True
        '
        'btnRecvFolder
        '
        Me.btnRecvFolder.FlatAppearance.BorderSize = 0
        Me.btnRecvFolder.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRecvFolder.Image = My.Resources.Resources.导入__4_
        Me.btnRecvFolder.Location = New System.Drawing.Point(3, 24)
        Me.btnRecvFolder.Name = "btnRecvFolder"
        Me.btnRecvFolder.Size = New System.Drawing.Size(127, 49)
        Me.btnRecvFolder.TabIndex = 1
        Me.btnRecvFolder.Text = " 收件夹  "
        Me.btnRecvFolder.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnRecvFolder.UseVisualStyleBackColor = True
        '
        'lvSharedFolder
        '
        Me.lvSharedFolder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvSharedFolder.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13})
        Me.lvSharedFolder.ContextMenuStrip = Me.ContextMenuStrip3
        Me.lvSharedFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvSharedFolder.FullRowSelect = True
        Me.lvSharedFolder.HideSelection = False
        Me.lvSharedFolder.LargeImageList = Me.imageList3
        Me.lvSharedFolder.Location = New System.Drawing.Point(0, 0)
        Me.lvSharedFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.lvSharedFolder.Name = "lvSharedFolder"
        Me.lvSharedFolder.Size = New System.Drawing.Size(467, 493)
        Me.lvSharedFolder.SmallImageList = Me.imageList3
        Me.lvSharedFolder.TabIndex = 2
        Me.lvSharedFolder.UseCompatibleStateImageBehavior = False
        Me.lvSharedFolder.View = System.Windows.Forms.View.Details
        Me.lvSharedFolder.Visible = False
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "名称"
        Me.ColumnHeader9.Width = 210
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "原作者"
        Me.ColumnHeader10.Width = 100
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "权限"
        Me.ColumnHeader11.Width = 70
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "发起日期"
        Me.ColumnHeader12.Width = 170
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "最后修改日期"
        Me.ColumnHeader13.Width = 170
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开ToolStripMenuItem2, Me.ToolStripSeparator14, Me.共享信息ToolStripMenuItem, Me.取消共享3ToolStripMenuItem, Me.ToolStripSeparator15, Me.查看ToolStripMenuItem2})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(151, 112)
        '
        '打开ToolStripMenuItem2
        '
        Me.打开ToolStripMenuItem2.Name = "打开ToolStripMenuItem2"
        Me.打开ToolStripMenuItem2.Size = New System.Drawing.Size(150, 24)
        Me.打开ToolStripMenuItem2.Text = "打开"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(147, 6)
        '
        '共享信息ToolStripMenuItem
        '
        Me.共享信息ToolStripMenuItem.Name = "共享信息ToolStripMenuItem"
        Me.共享信息ToolStripMenuItem.Size = New System.Drawing.Size(150, 24)
        Me.共享信息ToolStripMenuItem.Text = "共享信息..."
        '
        '取消共享3ToolStripMenuItem
        '
        Me.取消共享3ToolStripMenuItem.Name = "取消共享3ToolStripMenuItem"
        Me.取消共享3ToolStripMenuItem.Size = New System.Drawing.Size(150, 24)
        Me.取消共享3ToolStripMenuItem.Text = "取消共享"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(147, 6)
        '
        '查看ToolStripMenuItem2
        '
        Me.查看ToolStripMenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.大图标ToolStripMenuItem, Me.详细信息ToolStripMenuItem})
        Me.查看ToolStripMenuItem2.Name = "查看ToolStripMenuItem2"
        Me.查看ToolStripMenuItem2.Size = New System.Drawing.Size(150, 24)
        Me.查看ToolStripMenuItem2.Text = "查看"
        '
        '大图标ToolStripMenuItem
        '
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
        'imageList3
        '
        Me.imageList3.ImageStream = CType(resources.GetObject("imageList3.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imageList3.TransparentColor = System.Drawing.SystemColors.Control
        Me.imageList3.Images.SetKeyName(0, "dic.ico")
        Me.imageList3.Images.SetKeyName(1, "cdrom.ico")
        Me.imageList3.Images.SetKeyName(2, "folder.ico")
        Me.imageList3.Images.SetKeyName(3, "f6.png")
        Me.imageList3.Images.SetKeyName(4, "f4.png")
        Me.imageList3.Images.SetKeyName(5, "f3.png")
        Me.imageList3.Images.SetKeyName(6, "f3.ico")
        Me.imageList3.Images.SetKeyName(7, "folder00.ico")
        Me.imageList3.Images.SetKeyName(8, "folder1.ico")
        Me.imageList3.Images.SetKeyName(9, thirdItem)
        Me.imageList3.Images.SetKeyName(10, secondItem)
        Me.imageList3.Images.SetKeyName(11, "xlsx.png")
        Me.imageList3.Images.SetKeyName(12, sharedInImageKey)
        Me.imageList3.Images.SetKeyName(13, sharedOutImageKey)
        '
        'lvRecvFolder
        '
        Me.lvRecvFolder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvRecvFolder.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvRecvFolder.ContextMenuStrip = Me.ContextMenuStrip2
        Me.lvRecvFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvRecvFolder.FullRowSelect = True
        Me.lvRecvFolder.HideSelection = False
        Me.lvRecvFolder.LargeImageList = Me.imageList3
        Me.lvRecvFolder.Location = New System.Drawing.Point(0, 0)
        Me.lvRecvFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.lvRecvFolder.Name = "lvRecvFolder"
        Me.lvRecvFolder.Size = New System.Drawing.Size(467, 493)
        Me.lvRecvFolder.SmallImageList = Me.imageList3
        Me.lvRecvFolder.TabIndex = 1
        Me.lvRecvFolder.UseCompatibleStateImageBehavior = False
        Me.lvRecvFolder.Visible = False
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "名称"
        Me.ColumnHeader5.Width = 210
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "来自"
        Me.ColumnHeader6.Width = 100
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "收到日期"
        Me.ColumnHeader7.Width = 170
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "最后修改日期"
        Me.ColumnHeader8.Width = 170
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.打开ToolStripMenuItem3, Me.删除ToolStripMenuItem, Me.重命名ToolStripMenuItem, Me.另存为ToolStripMenuItem1, Me.ToolStripSeparator10, Me.ToolStripMenuItem6, Me.ToolStripSeparator12, Me.ToolStripMenuItem7, Me.取消共享ToolStripMenuItem1, Me.ToolStripSeparator13, Me.ToolStripMenuItem8})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(181, 214)
        '
        '打开ToolStripMenuItem3
        '
        Me.打开ToolStripMenuItem3.Name = "打开ToolStripMenuItem3"
        Me.打开ToolStripMenuItem3.Size = New System.Drawing.Size(180, 24)
        Me.打开ToolStripMenuItem3.Text = "打开"
        '
        '删除ToolStripMenuItem
        '
        Me.删除ToolStripMenuItem.Name = "删除ToolStripMenuItem"
        Me.删除ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.删除ToolStripMenuItem.Text = "删除"
        '
        '重命名ToolStripMenuItem
        '
        Me.重命名ToolStripMenuItem.Name = "重命名ToolStripMenuItem"
        Me.重命名ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.重命名ToolStripMenuItem.Text = "重命名..."
        '
        '另存为ToolStripMenuItem1
        '
        Me.另存为ToolStripMenuItem1.Name = "另存为ToolStripMenuItem1"
        Me.另存为ToolStripMenuItem1.Size = New System.Drawing.Size(180, 24)
        Me.另存为ToolStripMenuItem1.Text = "另存为..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem6.Text = "分享..."
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem7.Text = "共享编辑..."
        '
        '取消共享ToolStripMenuItem1
        '
        Me.取消共享ToolStripMenuItem1.Name = "取消共享ToolStripMenuItem1"
        Me.取消共享ToolStripMenuItem1.Size = New System.Drawing.Size(180, 24)
        Me.取消共享ToolStripMenuItem1.Text = "取消共享..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(177, 6)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItem8.Text = "查看历史版本..."
        '
        'lvCloundFolder
        '
        Me.lvCloundFolder.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvCloundFolder.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.columnHeader1, Me.columnHeader2, Me.columnHeader3, Me.columnHeader4})
        Me.lvCloundFolder.ContextMenuStrip = Me.contextMenuStrip1
        Me.lvCloundFolder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvCloundFolder.FullRowSelect = True
        Me.lvCloundFolder.HideSelection = False
        Me.lvCloundFolder.LargeImageList = Me.imageList3
        Me.lvCloundFolder.Location = New System.Drawing.Point(0, 0)
        Me.lvCloundFolder.Margin = New System.Windows.Forms.Padding(4)
        Me.lvCloundFolder.Name = "lvCloundFolder"
        Me.lvCloundFolder.Size = New System.Drawing.Size(467, 493)
        Me.lvCloundFolder.SmallImageList = Me.imageList3
        Me.lvCloundFolder.TabIndex = 0
        Me.lvCloundFolder.UseCompatibleStateImageBehavior = False
        '
        'columnHeader1
        '
        Me.columnHeader1.Text = "名称"
        Me.columnHeader1.Width = 120
        '
        'columnHeader2
        '
        Me.columnHeader2.Text = "大小"
        Me.columnHeader2.Width = 70
        '
        'columnHeader3
        '
        Me.columnHeader3.Text = "类型"
        Me.columnHeader3.Width = 70
        '
        'columnHeader4
        '
        Me.columnHeader4.Text = "修改日期"
        Me.columnHeader4.Width = 220
        '
        'contextMenuStrip1
        '
        Me.contextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.contextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.新建ToolStripMenuItem, Me.ToolStripSeparator8, Me.打开ToolStripMenuItem1, Me.删除ToolStripMenuItem2, Me.ToolStripMenuItemRename, Me.导入文件ToolStripMenuItem, Me.另存为ToolStripMenuItem, Me.toolStripMenuItem3, Me.分享ToolStripMenuItem, Me.ToolStripSeparator1, Me.共享编辑ToolStripMenuItem, Me.取消共享ToolStripMenuItem, Me.ToolStripSeparator11, Me.属性ToolStripMenuItem, Me.查看历史版本ToolStripMenuItem, Me.ToolStripSeparator9, Me.查看ToolStripMenuItem1})
        Me.contextMenuStrip1.Name = "contextMenuStrip1"
        Me.contextMenuStrip1.Size = New System.Drawing.Size(181, 322)
        '
        '新建ToolStripMenuItem
        '
        Me.新建ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.文件夹ToolStripMenuItem, Me.EXCEL工作簿ToolStripMenuItem1})
        Me.新建ToolStripMenuItem.Name = "新建ToolStripMenuItem"
        Me.新建ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.新建ToolStripMenuItem.Text = "新建"
        '
        '文件夹ToolStripMenuItem
        '
        Me.文件夹ToolStripMenuItem.Name = "文件夹ToolStripMenuItem"
        Me.文件夹ToolStripMenuItem.Size = New System.Drawing.Size(197, 26)
        Me.文件夹ToolStripMenuItem.Text = "文件夹..."
        '
        'EXCEL工作簿ToolStripMenuItem1
        '
        Me.EXCEL工作簿ToolStripMenuItem1.Name = "EXCEL工作簿ToolStripMenuItem1"
        Me.EXCEL工作簿ToolStripMenuItem1.Size = New System.Drawing.Size(197, 26)
        Me.EXCEL工作簿ToolStripMenuItem1.Text = "EXCEL 工作簿..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(177, 6)
        '
        '打开ToolStripMenuItem1
        '
        Me.打开ToolStripMenuItem1.Name = "打开ToolStripMenuItem1"
        Me.打开ToolStripMenuItem1.Size = New System.Drawing.Size(180, 24)
        Me.打开ToolStripMenuItem1.Text = "打开"
        '
        '删除ToolStripMenuItem2
        '
        Me.删除ToolStripMenuItem2.Name = "删除ToolStripMenuItem2"
        Me.删除ToolStripMenuItem2.Size = New System.Drawing.Size(180, 24)
        Me.删除ToolStripMenuItem2.Text = "删除"
        '
        'ToolStripMenuItemRename
        '
        Me.ToolStripMenuItemRename.Name = "ToolStripMenuItemRename"
        Me.ToolStripMenuItemRename.Size = New System.Drawing.Size(180, 24)
        Me.ToolStripMenuItemRename.Text = "重命名..."
        '
        '导入文件ToolStripMenuItem
        '
        Me.导入文件ToolStripMenuItem.Name = "导入文件ToolStripMenuItem"
        Me.导入文件ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.导入文件ToolStripMenuItem.Text = "导入文件..."
        '
        '另存为ToolStripMenuItem
        '
        Me.另存为ToolStripMenuItem.Name = "另存为ToolStripMenuItem"
        Me.另存为ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.另存为ToolStripMenuItem.Text = "另存为..."
        '
        'toolStripMenuItem3
        '
        Me.toolStripMenuItem3.Name = "toolStripMenuItem3"
        Me.toolStripMenuItem3.Size = New System.Drawing.Size(177, 6)
        '
        '分享ToolStripMenuItem
        '
        Me.分享ToolStripMenuItem.Name = "分享ToolStripMenuItem"
        Me.分享ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.分享ToolStripMenuItem.Text = "分享..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        '共享编辑ToolStripMenuItem
        '
        Me.共享编辑ToolStripMenuItem.Name = "共享编辑ToolStripMenuItem"
        Me.共享编辑ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.共享编辑ToolStripMenuItem.Text = "共享编辑..."
        '
        '取消共享ToolStripMenuItem
        '
        Me.取消共享ToolStripMenuItem.Name = "取消共享ToolStripMenuItem"
        Me.取消共享ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.取消共享ToolStripMenuItem.Text = "取消共享"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(177, 6)
        '
        '属性ToolStripMenuItem
        '
        Me.属性ToolStripMenuItem.Name = "属性ToolStripMenuItem"
        Me.属性ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.属性ToolStripMenuItem.Text = "属性..."
        '
        '查看历史版本ToolStripMenuItem
        '
        Me.查看历史版本ToolStripMenuItem.Name = "查看历史版本ToolStripMenuItem"
        Me.查看历史版本ToolStripMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.查看历史版本ToolStripMenuItem.Text = "查看历史版本..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(177, 6)
        '
        '查看ToolStripMenuItem1
        '
        Me.查看ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.大图标ToolStripMenuItem1, Me.小图标ToolStripMenuItem1, Me.列表ToolStripMenuItem1, Me.详细信息ToolStripMenuItem1})
        Me.查看ToolStripMenuItem1.Name = "查看ToolStripMenuItem1"
        Me.查看ToolStripMenuItem1.Size = New System.Drawing.Size(180, 24)
        Me.查看ToolStripMenuItem1.Text = "查看"
        '
        '大图标ToolStripMenuItem1
        '
        Me.大图标ToolStripMenuItem1.Name = "大图标ToolStripMenuItem1"
        Me.大图标ToolStripMenuItem1.Size = New System.Drawing.Size(152, 26)
        Me.大图标ToolStripMenuItem1.Text = "大图标"
        '
        '小图标ToolStripMenuItem1
        '
        Me.小图标ToolStripMenuItem1.Name = "小图标ToolStripMenuItem1"
        Me.小图标ToolStripMenuItem1.Size = New System.Drawing.Size(152, 26)
        Me.小图标ToolStripMenuItem1.Text = "小图标"
        '
        '列表ToolStripMenuItem1
        '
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
        'CloudFilePane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.splitContainer1)
        Me.Controls.Add(Me.statusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.toolStrip2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "CloudFilePane"
        Me.Size = New System.Drawing.Size(598, 575)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.toolStrip2.ResumeLayout(False)
        Me.toolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.statusStrip1.ResumeLayout(False)
        Me.statusStrip1.PerformLayout()
        Me.splitContainer1.Panel1.ResumeLayout(False)
        Me.splitContainer1.Panel2.ResumeLayout(False)
        CType(Me.splitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainer1.ResumeLayout(False)
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.contextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
