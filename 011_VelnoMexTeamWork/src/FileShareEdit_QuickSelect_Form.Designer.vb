<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileShareEdit_QuickSelect_Form
    Inherits VelnoMex.Component.MyForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileShareEdit_QuickSelect_Form))
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ComboBox4 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Textbox_rng2 = New VelnoMex.Component.Textbox_rng()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CtlNum1 = New VelnoMex.Component.CtlNum()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CtlNum2 = New VelnoMex.Component.CtlNum()
        Me.CtlNum3 = New VelnoMex.Component.CtlNum()
        Me.Textbox_rng3 = New VelnoMex.Component.Textbox_rng()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ComBoxCheckTree2 = New VelnoMex.TeamWork.ComBoxCheckTree()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.CtlNum5 = New VelnoMex.Component.CtlNum()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Textbox_rng8 = New VelnoMex.Component.Textbox_rng()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ComBoxCheckTree1 = New VelnoMex.TeamWork.ComBoxCheckTree()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ComboBox5 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Textbox_rng4 = New VelnoMex.Component.Textbox_rng()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
        Me.CtlNum4 = New VelnoMex.Component.CtlNum()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Textbox_rng5 = New VelnoMex.Component.Textbox_rng()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ComboBox6 = New System.Windows.Forms.ComboBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.LineControl1 = New VelnoMex.Component.LineControl()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.Textbox_rng6 = New VelnoMex.Component.Textbox_rng()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox6 = New System.Windows.Forms.CheckBox()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.GroupBox11.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "头像 大胡子男士.png")
        Me.ImageList2.Images.SetKeyName(1, "头像.png")
        Me.ImageList2.Images.SetKeyName(2, "头像 短发女孩.png")
        Me.ImageList2.Images.SetKeyName(3, "头像 红发男人.png")
        Me.ImageList2.Images.SetKeyName(4, "头像 红色毛衣男孩.png")
        Me.ImageList2.Images.SetKeyName(5, "头像 红色毛衣女孩.png")
        Me.ImageList2.Images.SetKeyName(6, "头像 简约男士.png")
        Me.ImageList2.Images.SetKeyName(7, "头像 可爱背带裤女孩 (1).png")
        Me.ImageList2.Images.SetKeyName(8, "头像 可爱背带裤女孩.png")
        Me.ImageList2.Images.SetKeyName(9, "头像 毛衣暖男.png")
        Me.ImageList2.Images.SetKeyName(10, "头像 男 客服.png")
        Me.ImageList2.Images.SetKeyName(11, "头像 暖男.png")
        Me.ImageList2.Images.SetKeyName(12, "头像 女客服.png")
        Me.ImageList2.Images.SetKeyName(13, "头像 商务男人.png")
        Me.ImageList2.Images.SetKeyName(14, "头像 商务男士.png")
        Me.ImageList2.Images.SetKeyName(15, "头像 商务女士.png")
        Me.ImageList2.Images.SetKeyName(16, "头像 双马尾女孩.png")
        Me.ImageList2.Images.SetKeyName(17, "头像 丸子头女孩.png")
        Me.ImageList2.Images.SetKeyName(18, "头像 温柔蝴蝶结女孩.png")
        Me.ImageList2.Images.SetKeyName(19, "头像 性感红发女 (1).png")
        Me.ImageList2.Images.SetKeyName(20, "头像 性感红发女.png")
        Me.ImageList2.Images.SetKeyName(21, "头像 阳光男生.png")
        Me.ImageList2.Images.SetKeyName(22, "头像 职场男士.png")
        Me.ImageList2.Images.SetKeyName(23, "头像 职场商务女士.png")
        Me.ImageList2.Images.SetKeyName(24, "头像 中长发女孩.png")
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.PictureBox1)
        Me.GroupBox11.Location = New System.Drawing.Point(480, 8)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(538, 536)
        Me.GroupBox11.TabIndex = 1
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "示例"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = My.Resources.Resources.FastSelect_Fixed
        Me.PictureBox1.Location = New System.Drawing.Point(4, 18)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(526, 512)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(13, 6)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(471, 538)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(463, 509)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "固定位置分配"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(21, 338)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(83, 15)
        Me.LinkLabel1.TabIndex = 29
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "高级选项<<"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ComboBox4)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Textbox_rng2)
        Me.Panel1.Location = New System.Drawing.Point(18, 366)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(418, 69)
        Me.Panel1.TabIndex = 28
        '
        'ComboBox4
        '
        Me.ComboBox4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Items.AddRange(New Object() {"不可访问", "只读", "可读写"})
        Me.ComboBox4.Location = New System.Drawing.Point(153, 37)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(177, 23)
        Me.ComboBox4.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "访问他人区域权限："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(143, 15)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "公共区域(可读写)："
        '
        'Textbox_rng2
        '
        Me.Textbox_rng2.AddressStyle = VelnoMex.Component.RangeAddressStyle.ModuleCA
        Me.Textbox_rng2.AllowOneCell = False
        Me.Textbox_rng2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng2.Location = New System.Drawing.Point(153, 3)
        Me.Textbox_rng2.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng2.Name = "Textbox_rng2"
        Me.Textbox_rng2.Prompt = "选择单元格"
        Me.Textbox_rng2.Size = New System.Drawing.Size(177, 26)
        Me.Textbox_rng2.TabIndex = 6
        Me.Textbox_rng2.Title = "在Excel中选取"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "工作表："
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(98, 18)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(224, 23)
        Me.ComboBox1.TabIndex = 24
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(349, 450)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(87, 35)
        Me.Button2.TabIndex = 27
        Me.Button2.Text = "取消"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(18, 450)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(87, 35)
        Me.Button1.TabIndex = 26
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CtlNum1)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.PictureInfo1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox2.Location = New System.Drawing.Point(18, 62)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(418, 100)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "公共区域(可选)"
        '
        'CtlNum1
        '
        Me.CtlNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum1.Location = New System.Drawing.Point(7, 30)
        Me.CtlNum1.IsOptional = False
        Me.CtlNum1.Name = "CtlNum1"
        Me.CtlNum1.Size = New System.Drawing.Size(27, 29)
        Me.CtlNum1.TabIndex = 9
        Me.CtlNum1.Text = "1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Green
        Me.Label5.Location = New System.Drawing.Point(66, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(97, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "允许区域多选"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(46, 69)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo1.TabIndex = 7
        Me.PictureInfo1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(39, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "公共区域(只读)："
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.ModuleCA
        Me.Textbox_rng1.AllowOneCell = False
        Me.Textbox_rng1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng1.Location = New System.Drawing.Point(170, 31)
        Me.Textbox_rng1.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Prompt = "选择单元格"
        Me.Textbox_rng1.Size = New System.Drawing.Size(160, 26)
        Me.Textbox_rng1.TabIndex = 2
        Me.Textbox_rng1.Title = "在Excel中选取"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CtlNum2)
        Me.GroupBox3.Controls.Add(Me.CtlNum3)
        Me.GroupBox3.Controls.Add(Me.Textbox_rng3)
        Me.GroupBox3.Controls.Add(Me.ComboBox2)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.PictureInfo2)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.GroupBox3.Controls.Add(Me.CheckBox1)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Location = New System.Drawing.Point(18, 179)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(418, 146)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "分配区域"
        '
        'CtlNum2
        '
        Me.CtlNum2.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum2.Location = New System.Drawing.Point(7, 30)
        Me.CtlNum2.IsOptional = False
        Me.CtlNum2.Name = "CtlNum2"
        Me.CtlNum2.Size = New System.Drawing.Size(27, 29)
        Me.CtlNum2.TabIndex = 10
        Me.CtlNum2.Text = "2"
        '
        'CtlNum3
        '
        Me.CtlNum3.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum3.Location = New System.Drawing.Point(7, 75)
        Me.CtlNum3.IsOptional = False
        Me.CtlNum3.Name = "CtlNum3"
        Me.CtlNum3.Size = New System.Drawing.Size(27, 29)
        Me.CtlNum3.TabIndex = 11
        Me.CtlNum3.Text = "3"
        '
        'Textbox_rng3
        '
        Me.Textbox_rng3.AddressStyle = VelnoMex.Component.RangeAddressStyle.ModuleCA
        Me.Textbox_rng3.AllowOneCell = False
        Me.Textbox_rng3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng3.Location = New System.Drawing.Point(141, 28)
        Me.Textbox_rng3.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng3.Name = "Textbox_rng3"
        Me.Textbox_rng3.Prompt = "选择单元格"
        Me.Textbox_rng3.Size = New System.Drawing.Size(189, 26)
        Me.Textbox_rng3.TabIndex = 26
        Me.Textbox_rng3.Title = "在Excel中选取"
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(141, 75)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(118, 23)
        Me.ComboBox2.TabIndex = 33
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(36, 115)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 15)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "读写权限："
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.Green
        Me.Label7.Location = New System.Drawing.Point(290, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 15)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "使用昵称或备注"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(271, 79)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo2.TabIndex = 34
        Me.PictureInfo2.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(38, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 15)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "好友所在列："
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox2.Location = New System.Drawing.Point(271, 114)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox2.TabIndex = 31
        Me.CheckBox2.Text = "可写"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.Enabled = False
        Me.CheckBox1.Location = New System.Drawing.Point(141, 114)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox1.TabIndex = 30
        Me.CheckBox1.Text = "可读"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(38, 37)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 15)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "分配区域："
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ComBoxCheckTree2)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Controls.Add(Me.LinkLabel2)
        Me.TabPage2.Controls.Add(Me.Panel2)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.ComboBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(463, 509)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "随机位置分配"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ComBoxCheckTree2
        '
        Me.ComBoxCheckTree2.BackColor = System.Drawing.Color.White
        Me.ComBoxCheckTree2.ExpandSize = 200
        Me.ComBoxCheckTree2.Location = New System.Drawing.Point(173, 222)
        Me.ComBoxCheckTree2.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComBoxCheckTree2.MinimumSize = New System.Drawing.Size(100, 25)
        Me.ComBoxCheckTree2.Name = "ComBoxCheckTree2"
        Me.ComBoxCheckTree2.Size = New System.Drawing.Size(199, 25)
        Me.ComBoxCheckTree2.TabIndex = 33
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Controls.Add(Me.CtlNum5)
        Me.GroupBox8.Controls.Add(Me.Label23)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.Textbox_rng8)
        Me.GroupBox8.Controls.Add(Me.CheckBox4)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.CheckBox3)
        Me.GroupBox8.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox8.Location = New System.Drawing.Point(18, 151)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(425, 181)
        Me.GroupBox8.TabIndex = 25
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "分配区域"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(46, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 15)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "分配区域："
        '
        'CtlNum5
        '
        Me.CtlNum5.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum5.Location = New System.Drawing.Point(21, 28)
        Me.CtlNum5.IsOptional = False
        Me.CtlNum5.Name = "CtlNum5"
        Me.CtlNum5.Size = New System.Drawing.Size(27, 29)
        Me.CtlNum5.TabIndex = 13
        Me.CtlNum5.Text = "2"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(46, 109)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(105, 15)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "每人填写行数:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(46, 147)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(82, 15)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "读写权限："
        '
        'Textbox_rng8
        '
        Me.Textbox_rng8.AddressStyle = VelnoMex.Component.RangeAddressStyle.ModuleCA
        Me.Textbox_rng8.AllowOneCell = False
        Me.Textbox_rng8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng8.Location = New System.Drawing.Point(155, 27)
        Me.Textbox_rng8.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng8.Name = "Textbox_rng8"
        Me.Textbox_rng8.Prompt = "选择单元格"
        Me.Textbox_rng8.Size = New System.Drawing.Size(199, 26)
        Me.Textbox_rng8.TabIndex = 26
        Me.Textbox_rng8.Title = "在Excel中选取"
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Checked = True
        Me.CheckBox4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox4.Enabled = False
        Me.CheckBox4.Location = New System.Drawing.Point(155, 146)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox4.TabIndex = 30
        Me.CheckBox4.Text = "可读"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(45, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 15)
        Me.Label15.TabIndex = 35
        Me.Label15.Text = "选择好友:"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Location = New System.Drawing.Point(276, 147)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox3.TabIndex = 31
        Me.CheckBox3.Text = "可写"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(157, 107)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(90, 25)
        Me.NumericUpDown1.TabIndex = 33
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.Location = New System.Drawing.Point(21, 341)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(83, 15)
        Me.LinkLabel2.TabIndex = 35
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "高级选项<<"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ComBoxCheckTree1)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.ComboBox5)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.Textbox_rng4)
        Me.Panel2.Location = New System.Drawing.Point(18, 364)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(425, 79)
        Me.Panel2.TabIndex = 34
        Me.Panel2.Tag = ""
        '
        'ComBoxCheckTree1
        '
        Me.ComBoxCheckTree1.AutoScroll = True
        Me.ComBoxCheckTree1.BackColor = System.Drawing.Color.White
        Me.ComBoxCheckTree1.ExpandSize = 200
        Me.ComBoxCheckTree1.Location = New System.Drawing.Point(142, -136)
        Me.ComBoxCheckTree1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ComBoxCheckTree1.MinimumSize = New System.Drawing.Size(100, 25)
        Me.ComBoxCheckTree1.Name = "ComBoxCheckTree1"
        Me.ComBoxCheckTree1.Size = New System.Drawing.Size(212, 73)
        Me.ComBoxCheckTree1.TabIndex = 33
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 41)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(157, 15)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "访问他人区域的权限："
        '
        'ComboBox5
        '
        Me.ComboBox5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox5.FormattingEnabled = True
        Me.ComboBox5.Items.AddRange(New Object() {"不可访问", "只读", "可读写"})
        Me.ComboBox5.Location = New System.Drawing.Point(166, 38)
        Me.ComboBox5.Name = "ComboBox5"
        Me.ComboBox5.Size = New System.Drawing.Size(188, 23)
        Me.ComboBox5.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(7, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(143, 15)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "公共区域(可读写)："
        '
        'Textbox_rng4
        '
        Me.Textbox_rng4.AddressStyle = VelnoMex.Component.RangeAddressStyle.ModuleCA
        Me.Textbox_rng4.AllowOneCell = False
        Me.Textbox_rng4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng4.Location = New System.Drawing.Point(166, 10)
        Me.Textbox_rng4.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng4.Name = "Textbox_rng4"
        Me.Textbox_rng4.Prompt = "选择单元格"
        Me.Textbox_rng4.Size = New System.Drawing.Size(188, 22)
        Me.Textbox_rng4.TabIndex = 6
        Me.Textbox_rng4.Title = "在Excel中选取"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "工作表："
        '
        'ComboBox3
        '
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(88, 16)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(287, 23)
        Me.ComboBox3.TabIndex = 24
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label13)
        Me.GroupBox6.Controls.Add(Me.PictureInfo3)
        Me.GroupBox6.Controls.Add(Me.CtlNum4)
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.Textbox_rng5)
        Me.GroupBox6.Location = New System.Drawing.Point(18, 60)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(425, 85)
        Me.GroupBox6.TabIndex = 30
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "公共区域(可选)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.Green
        Me.Label13.Location = New System.Drawing.Point(59, 60)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(97, 15)
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "允许区域多选"
        '
        'PictureInfo3
        '
        Me.PictureInfo3.Image = CType(resources.GetObject("PictureInfo3.Image"), System.Drawing.Image)
        Me.PictureInfo3.Location = New System.Drawing.Point(42, 59)
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo3.TabIndex = 14
        Me.PictureInfo3.TabStop = False
        '
        'CtlNum4
        '
        Me.CtlNum4.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum4.Location = New System.Drawing.Point(9, 26)
        Me.CtlNum4.IsOptional = False
        Me.CtlNum4.Name = "CtlNum4"
        Me.CtlNum4.Size = New System.Drawing.Size(27, 29)
        Me.CtlNum4.TabIndex = 12
        Me.CtlNum4.Text = "1"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(39, 33)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(128, 15)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "公共区域(只读)："
        '
        'Textbox_rng5
        '
        Me.Textbox_rng5.AddressStyle = VelnoMex.Component.RangeAddressStyle.ModuleCA
        Me.Textbox_rng5.AllowOneCell = False
        Me.Textbox_rng5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng5.Location = New System.Drawing.Point(174, 25)
        Me.Textbox_rng5.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng5.Name = "Textbox_rng5"
        Me.Textbox_rng5.Prompt = "选择单元格"
        Me.Textbox_rng5.Size = New System.Drawing.Size(180, 26)
        Me.Textbox_rng5.TabIndex = 2
        Me.Textbox_rng5.Title = "在Excel中选取"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(356, 449)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(87, 35)
        Me.Button3.TabIndex = 29
        Me.Button3.Text = "取消"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(15, 449)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(87, 35)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "确定"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.LinkLabel3)
        Me.TabPage3.Controls.Add(Me.Panel3)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Controls.Add(Me.GroupBox10)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(463, 509)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "分配多表"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'LinkLabel3
        '
        Me.LinkLabel3.AutoSize = True
        Me.LinkLabel3.Location = New System.Drawing.Point(30, 349)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(83, 15)
        Me.LinkLabel3.TabIndex = 36
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "高级选项<<"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label21)
        Me.Panel3.Controls.Add(Me.ComboBox6)
        Me.Panel3.Location = New System.Drawing.Point(18, 372)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(416, 55)
        Me.Panel3.TabIndex = 32
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 19)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(142, 15)
        Me.Label21.TabIndex = 7
        Me.Label21.Text = "访问他人表格权限："
        '
        'ComboBox6
        '
        Me.ComboBox6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox6.FormattingEnabled = True
        Me.ComboBox6.Items.AddRange(New Object() {"不可访问", "只读", "可读写"})
        Me.ComboBox6.Location = New System.Drawing.Point(164, 16)
        Me.ComboBox6.Name = "ComboBox6"
        Me.ComboBox6.Size = New System.Drawing.Size(144, 23)
        Me.ComboBox6.TabIndex = 8
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(346, 446)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(87, 35)
        Me.Button5.TabIndex = 31
        Me.Button5.Text = "取消"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(18, 446)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(87, 35)
        Me.Button6.TabIndex = 30
        Me.Button6.Text = "确定"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.LineControl1)
        Me.GroupBox10.Controls.Add(Me.Label10)
        Me.GroupBox10.Controls.Add(Me.PictureInfo4)
        Me.GroupBox10.Controls.Add(Me.CheckBox5)
        Me.GroupBox10.Controls.Add(Me.Textbox_rng6)
        Me.GroupBox10.Controls.Add(Me.Label18)
        Me.GroupBox10.Controls.Add(Me.CheckBox6)
        Me.GroupBox10.Controls.Add(Me.RadioButton11)
        Me.GroupBox10.Controls.Add(Me.RadioButton9)
        Me.GroupBox10.Controls.Add(Me.RadioButton10)
        Me.GroupBox10.Location = New System.Drawing.Point(17, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(416, 332)
        Me.GroupBox10.TabIndex = 8
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "选择工作表"
        '
        'LineControl1
        '
        Me.LineControl1.LineColor = System.Drawing.Color.Black
        Me.LineControl1.LineHeight = 1
        Me.LineControl1.Location = New System.Drawing.Point(20, 245)
        Me.LineControl1.Name = "LineControl1"
        Me.LineControl1.Size = New System.Drawing.Size(373, 10)
        Me.LineControl1.TabIndex = 36
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.Green
        Me.Label10.Location = New System.Drawing.Point(78, 202)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(262, 15)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "指定单元格需在不同工作表的相同位置"
        '
        'PictureInfo4
        '
        Me.PictureInfo4.Image = CType(resources.GetObject("PictureInfo4.Image"), System.Drawing.Image)
        Me.PictureInfo4.Location = New System.Drawing.Point(55, 202)
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo4.TabIndex = 34
        Me.PictureInfo4.TabStop = False
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Location = New System.Drawing.Point(207, 283)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox5.TabIndex = 33
        Me.CheckBox5.Text = "可写"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Textbox_rng6
        '
        Me.Textbox_rng6.AddressStyle = VelnoMex.Component.RangeAddressStyle.ModuleCA
        Me.Textbox_rng6.AllowOneCell = False
        Me.Textbox_rng6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng6.Location = New System.Drawing.Point(300, 164)
        Me.Textbox_rng6.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng6.Name = "Textbox_rng6"
        Me.Textbox_rng6.Prompt = "选择单元格"
        Me.Textbox_rng6.Size = New System.Drawing.Size(78, 26)
        Me.Textbox_rng6.TabIndex = 12
        Me.Textbox_rng6.Title = "在Excel中选取"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(34, 284)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(82, 15)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "读写权限："
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Checked = True
        Me.CheckBox6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox6.Enabled = False
        Me.CheckBox6.Location = New System.Drawing.Point(122, 283)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox6.TabIndex = 32
        Me.CheckBox6.Text = "可读"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(35, 169)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(261, 19)
        Me.RadioButton11.TabIndex = 11
        Me.RadioButton11.Text = "指定单元格位置为好友昵称或备注:"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Checked = True
        Me.RadioButton9.Location = New System.Drawing.Point(37, 41)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(208, 19)
        Me.RadioButton9.TabIndex = 0
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "指定表名是好友昵称或备注"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(37, 104)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(193, 19)
        Me.RadioButton10.TabIndex = 1
        Me.RadioButton10.Text = "表名包含好友昵称或备注"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'FileShareEdit_QuickSelect_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1031, 556)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "FileShareEdit_QuickSelect_Form"
        Me.Text = "快速选择"
        Me.GroupBox11.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng3 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents Textbox_rng2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng8 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Textbox_rng6 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Textbox_rng4 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng5 As VelnoMex.Component.Textbox_rng
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents CtlNum2 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum1 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum3 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum5 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum4 As VelnoMex.Component.CtlNum
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo3 As VelnoMex.Component.PictureInfo
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo4 As VelnoMex.Component.PictureInfo
    Friend WithEvents LineControl1 As VelnoMex.Component.LineControl
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents ComboBox6 As System.Windows.Forms.ComboBox
    Friend WithEvents LinkLabel3 As System.Windows.Forms.LinkLabel
    Protected Friend WithEvents ComBoxCheckTree1 As VelnoMex.TeamWork.ComBoxCheckTree
    Friend WithEvents ComBoxCheckTree2 As VelnoMex.TeamWork.ComBoxCheckTree
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
End Class
