<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class userFriendsForm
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点4")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点5")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点6")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点7")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点0", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点8")
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点9")
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点10")
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点11")
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点1", New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7, TreeNode8, TreeNode9})
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点12")
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点13")
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点14")
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点15")
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点16")
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点17")
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点2", New System.Windows.Forms.TreeNode() {TreeNode11, TreeNode12, TreeNode13, TreeNode14, TreeNode15, TreeNode16})
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点18")
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点19")
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点20")
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点21")
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点22")
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点23")
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点3", New System.Windows.Forms.TreeNode() {TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22, TreeNode23})
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点27")
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点28")
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点29")
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点30")
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点31")
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点32")
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点24", New System.Windows.Forms.TreeNode() {TreeNode25, TreeNode26, TreeNode27, TreeNode28, TreeNode29, TreeNode30})
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点38")
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点39")
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点40")
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点41")
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点42")
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点25", New System.Windows.Forms.TreeNode() {TreeNode32, TreeNode33, TreeNode34, TreeNode35, TreeNode36})
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点33")
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点34")
        Dim TreeNode40 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点35")
        Dim TreeNode41 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点36")
        Dim TreeNode42 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点37")
        Dim TreeNode43 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("节点26", New System.Windows.Forms.TreeNode() {TreeNode38, TreeNode39, TreeNode40, TreeNode41, TreeNode42})
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(userFriendsForm))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.删除好友ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.修改备注ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.确定ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.移动到分组ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.确定ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.添加分组ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.确定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除分组ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(333, 0)
        Me.Panel1.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(333, 87)
        Me.Panel2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label1.Location = New System.Drawing.Point(105, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 27)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "用户名"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Image = My.Resources.Resources.mod1
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(102, 87)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.TextBox2)
        Me.Panel4.Controls.Add(Me.Button1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 90)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(333, 25)
        Me.Panel4.TabIndex = 3
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox2.Location = New System.Drawing.Point(3, -1)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(303, 27)
        Me.TextBox2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TextBox2, "搜索好友，支持用户名/手机号")
        '
        'Button1
        '
        Me.Button1.BackgroundImage = My.Resources.Resources.线性__搜索
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Location = New System.Drawing.Point(305, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(28, 25)
        Me.Button1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button1, "搜索好友，支持用户名/手机号")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label2)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 118)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(333, 51)
        Me.Panel6.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(333, 51)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "好友"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TreeView1
        '
        Me.TreeView1.BackColor = System.Drawing.SystemColors.Window
        Me.TreeView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeView1.FullRowSelect = True
        Me.TreeView1.ImageIndex = 26
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.ItemHeight = 28
        Me.TreeView1.Location = New System.Drawing.Point(0, 172)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "节点4"
        TreeNode1.Text = "节点4"
        TreeNode2.Name = "节点5"
        TreeNode2.Text = "节点5"
        TreeNode3.Name = "节点6"
        TreeNode3.Text = "节点6"
        TreeNode4.Name = "节点7"
        TreeNode4.Text = "节点7"
        TreeNode5.Name = "节点0"
        TreeNode5.Text = "节点0"
        TreeNode6.Name = "节点8"
        TreeNode6.Text = "节点8"
        TreeNode7.Name = "节点9"
        TreeNode7.Text = "节点9"
        TreeNode8.Name = "节点10"
        TreeNode8.Text = "节点10"
        TreeNode9.Name = "节点11"
        TreeNode9.Text = "节点11"
        TreeNode10.Name = "节点1"
        TreeNode10.Text = "节点1"
        TreeNode11.Name = "节点12"
        TreeNode11.Text = "节点12"
        TreeNode12.Name = "节点13"
        TreeNode12.Text = "节点13"
        TreeNode13.Name = "节点14"
        TreeNode13.Text = "节点14"
        TreeNode14.Name = "节点15"
        TreeNode14.Text = "节点15"
        TreeNode15.Name = "节点16"
        TreeNode15.Text = "节点16"
        TreeNode16.Name = "节点17"
        TreeNode16.Text = "节点17"
        TreeNode17.Name = "节点2"
        TreeNode17.Text = "节点2"
        TreeNode18.Name = "节点18"
        TreeNode18.Text = "节点18"
        TreeNode19.Name = "节点19"
        TreeNode19.Text = "节点19"
        TreeNode20.Name = "节点20"
        TreeNode20.Text = "节点20"
        TreeNode21.Name = "节点21"
        TreeNode21.Text = "节点21"
        TreeNode22.Name = "节点22"
        TreeNode22.Text = "节点22"
        TreeNode23.Name = "节点23"
        TreeNode23.Text = "节点23"
        TreeNode24.Name = "节点3"
        TreeNode24.Text = "节点3"
        TreeNode25.Name = "节点27"
        TreeNode25.Text = "节点27"
        TreeNode26.Name = "节点28"
        TreeNode26.Text = "节点28"
        TreeNode27.Name = "节点29"
        TreeNode27.Text = "节点29"
        TreeNode28.Name = "节点30"
        TreeNode28.Text = "节点30"
        TreeNode29.Name = "节点31"
        TreeNode29.Text = "节点31"
        TreeNode30.Name = "节点32"
        TreeNode30.Text = "节点32"
        TreeNode31.Name = "节点24"
        TreeNode31.Text = "节点24"
        TreeNode32.Name = "节点38"
        TreeNode32.Text = "节点38"
        TreeNode33.Name = "节点39"
        TreeNode33.Text = "节点39"
        TreeNode34.Name = "节点40"
        TreeNode34.Text = "节点40"
        TreeNode35.Name = "节点41"
        TreeNode35.Text = "节点41"
        TreeNode36.Name = "节点42"
        TreeNode36.Text = "节点42"
        TreeNode37.Name = "节点25"
        TreeNode37.Text = "节点25"
        TreeNode38.Name = "节点33"
        TreeNode38.Text = "节点33"
        TreeNode39.Name = "节点34"
        TreeNode39.Text = "节点34"
        TreeNode40.Name = "节点35"
        TreeNode40.Text = "节点35"
        TreeNode41.Name = "节点36"
        TreeNode41.Text = "节点36"
        TreeNode42.Name = "节点37"
        TreeNode42.Text = "节点37"
        TreeNode43.Name = "节点26"
        TreeNode43.Text = "节点26"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode10, TreeNode17, TreeNode24, TreeNode31, TreeNode37, TreeNode43})
        Me.TreeView1.SelectedImageIndex = 26
        Me.TreeView1.ShowLines = False
        Me.TreeView1.Size = New System.Drawing.Size(333, 486)
        Me.TreeView1.TabIndex = 19
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.删除好友ToolStripMenuItem, Me.修改备注ToolStripMenuItem, Me.移动到分组ToolStripMenuItem, Me.ToolStripSeparator1, Me.添加分组ToolStripMenuItem, Me.删除分组ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(154, 130)
        '
        '删除好友ToolStripMenuItem
        '
        Me.删除好友ToolStripMenuItem.Name = "删除好友ToolStripMenuItem"
        Me.删除好友ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.删除好友ToolStripMenuItem.Text = "删除好友"
        '
        '修改备注ToolStripMenuItem
        '
        Me.修改备注ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox2, Me.确定ToolStripMenuItem2})
        Me.修改备注ToolStripMenuItem.Name = "修改备注ToolStripMenuItem"
        Me.修改备注ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.修改备注ToolStripMenuItem.Text = "修改备注"
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox2.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(100, 27)
        '
        '确定ToolStripMenuItem2
        '
        Me.确定ToolStripMenuItem2.Name = "确定ToolStripMenuItem2"
        Me.确定ToolStripMenuItem2.Size = New System.Drawing.Size(174, 26)
        Me.确定ToolStripMenuItem2.Text = "确定"
        '
        '移动到分组ToolStripMenuItem
        '
        Me.移动到分组ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.确定ToolStripMenuItem1})
        Me.移动到分组ToolStripMenuItem.Name = "移动到分组ToolStripMenuItem"
        Me.移动到分组ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.移动到分组ToolStripMenuItem.Text = "移动到分组"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 28)
        '
        '确定ToolStripMenuItem1
        '
        Me.确定ToolStripMenuItem1.Name = "确定ToolStripMenuItem1"
        Me.确定ToolStripMenuItem1.Size = New System.Drawing.Size(195, 26)
        Me.确定ToolStripMenuItem1.Text = "确定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(150, 6)
        '
        '添加分组ToolStripMenuItem
        '
        Me.添加分组ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1, Me.确定ToolStripMenuItem})
        Me.添加分组ToolStripMenuItem.Name = "添加分组ToolStripMenuItem"
        Me.添加分组ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.添加分组ToolStripMenuItem.Text = "添加分组"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 27)
        '
        '确定ToolStripMenuItem
        '
        Me.确定ToolStripMenuItem.Name = "确定ToolStripMenuItem"
        Me.确定ToolStripMenuItem.Size = New System.Drawing.Size(174, 26)
        Me.确定ToolStripMenuItem.Text = "确定"
        '
        '删除分组ToolStripMenuItem
        '
        Me.删除分组ToolStripMenuItem.Name = "删除分组ToolStripMenuItem"
        Me.删除分组ToolStripMenuItem.Size = New System.Drawing.Size(153, 24)
        Me.删除分组ToolStripMenuItem.Text = "删除分组"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "头像 大胡子男士.png")
        Me.ImageList1.Images.SetKeyName(1, "头像.png")
        Me.ImageList1.Images.SetKeyName(2, "头像 短发女孩.png")
        Me.ImageList1.Images.SetKeyName(3, "头像 红发男人.png")
        Me.ImageList1.Images.SetKeyName(4, "头像 红色毛衣男孩.png")
        Me.ImageList1.Images.SetKeyName(5, "头像 红色毛衣女孩.png")
        Me.ImageList1.Images.SetKeyName(6, "头像 简约男士.png")
        Me.ImageList1.Images.SetKeyName(7, "头像 可爱背带裤女孩 (1).png")
        Me.ImageList1.Images.SetKeyName(8, "头像 可爱背带裤女孩.png")
        Me.ImageList1.Images.SetKeyName(9, "头像 毛衣暖男.png")
        Me.ImageList1.Images.SetKeyName(10, "头像 男 客服.png")
        Me.ImageList1.Images.SetKeyName(11, "头像 暖男.png")
        Me.ImageList1.Images.SetKeyName(12, "头像 女客服.png")
        Me.ImageList1.Images.SetKeyName(13, "头像 商务男人.png")
        Me.ImageList1.Images.SetKeyName(14, "头像 商务男士.png")
        Me.ImageList1.Images.SetKeyName(15, "头像 商务女士.png")
        Me.ImageList1.Images.SetKeyName(16, "头像 双马尾女孩.png")
        Me.ImageList1.Images.SetKeyName(17, "头像 丸子头女孩.png")
        Me.ImageList1.Images.SetKeyName(18, "头像 温柔蝴蝶结女孩.png")
        Me.ImageList1.Images.SetKeyName(19, "头像 性感红发女 (1).png")
        Me.ImageList1.Images.SetKeyName(20, "头像 性感红发女.png")
        Me.ImageList1.Images.SetKeyName(21, "头像 阳光男生.png")
        Me.ImageList1.Images.SetKeyName(22, "头像 职场男士.png")
        Me.ImageList1.Images.SetKeyName(23, "头像 职场商务女士.png")
        Me.ImageList1.Images.SetKeyName(24, "头像 中长发女孩.png")
        Me.ImageList1.Images.SetKeyName(25, "线性-_用户.png")
        Me.ImageList1.Images.SetKeyName(26, "线性-_分类.png")
        '
        'ToolTip1
        '
        Me.ToolTip1.Tag = "搜索好友，支持用户名/手机号"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.MenuStrip1)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(0, 616)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(333, 42)
        Me.Panel8.TabIndex = 20
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 4)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(333, 38)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Image = My.Resources.Resources.线性__新增用户
        Me.ToolStripMenuItem1.Margin = New System.Windows.Forms.Padding(5)
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(103, 24)
        Me.ToolStripMenuItem1.Text = "添加好友"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 87)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(333, 3)
        Me.Panel3.TabIndex = 2
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 115)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(333, 3)
        Me.Panel5.TabIndex = 4
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 169)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(333, 3)
        Me.Panel7.TabIndex = 6
        '
        'userFriendsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(333, 658)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "userFriendsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "我的好友"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Button1 As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents 删除好友ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents 添加分组ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 删除分组ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents 确定ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 移动到分组ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents 确定ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents 修改备注ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBox2 As ToolStripTextBox
    Friend WithEvents 确定ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents ImageList1 As ImageList
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents Panel8 As Panel
    Friend WithEvents MenuStrip1 As MenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel7 As Panel
End Class
