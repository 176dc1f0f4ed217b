<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Opposite_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Opposite_Form))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo5 = New VelnoMex.Component.PictureInfo()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CtlNum5 = New VelnoMex.Component.CtlNum()
        Me.TR14 = New VelnoMex.Component.Textbox_rng()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CtlNum3 = New VelnoMex.Component.CtlNum()
        Me.CtlNum2 = New VelnoMex.Component.CtlNum()
        Me.CtlNum1 = New VelnoMex.Component.CtlNum()
        Me.TR13 = New VelnoMex.Component.Textbox_rng()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TR12 = New VelnoMex.Component.Textbox_rng()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TR11 = New VelnoMex.Component.Textbox_rng()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CtlNum4 = New VelnoMex.Component.CtlNum()
        Me.TR15 = New VelnoMex.Component.Textbox_rng()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lbl_stat = New System.Windows.Forms.ToolStripStatusLabel()
        Me.procbar = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.载入配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.保存当前配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.管理配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ckExactTwoCol = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo7 = New VelnoMex.Component.PictureInfo()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.CtlNum6 = New VelnoMex.Component.CtlNum()
        Me.TR04 = New VelnoMex.Component.Textbox_rng()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CtlNum7 = New VelnoMex.Component.CtlNum()
        Me.CtlNum8 = New VelnoMex.Component.CtlNum()
        Me.CtlNum9 = New VelnoMex.Component.CtlNum()
        Me.TR03 = New VelnoMex.Component.Textbox_rng()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TR02 = New VelnoMex.Component.Textbox_rng()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TR01 = New VelnoMex.Component.Textbox_rng()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo6 = New VelnoMex.Component.PictureInfo()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CtlNum10 = New VelnoMex.Component.CtlNum()
        Me.TR05 = New VelnoMex.Component.Textbox_rng()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ckExactSameCol = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureInfo5)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.CtlNum5)
        Me.GroupBox1.Controls.Add(Me.TR14)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.PictureInfo1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.CtlNum3)
        Me.GroupBox1.Controls.Add(Me.CtlNum2)
        Me.GroupBox1.Controls.Add(Me.CtlNum1)
        Me.GroupBox1.Controls.Add(Me.TR13)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TR12)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.TR11)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(368, 281)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "字段选择"
        '
        'PictureInfo5
        '
        Me.PictureInfo5.Image = CType(resources.GetObject("PictureInfo5.Image"), System.Drawing.Image)
        Me.PictureInfo5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo5.Location = New System.Drawing.Point(156, 194)
        Me.PictureInfo5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureInfo5.Name = "PictureInfo5"
        Me.PictureInfo5.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo5.TabIndex = 23
        Me.PictureInfo5.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(184, 196)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(127, 15)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "发生额，允许负数" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CtlNum5
        '
        Me.CtlNum5.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum5.Location = New System.Drawing.Point(5, 161)
        Me.CtlNum5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum5.Name = "CtlNum5"
        Me.CtlNum5.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum5.TabIndex = 15
        Me.CtlNum5.Text = "4"
        '
        'TR14
        '
        Me.TR14.Location = New System.Drawing.Point(156, 160)
        Me.TR14.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR14.Prompt = "选择一个单元格（发生金额）"
        Me.TR14.Title = "在Excel中选取"
        Me.TR14.Name = "TR14"
        Me.TR14.Size = New System.Drawing.Size(192, 26)
        Me.TR14.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(40, 166)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "发生额："
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo1.Location = New System.Drawing.Point(27, 246)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo1.TabIndex = 12
        Me.PictureInfo1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkRed
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(48, 248)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(292, 15)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "以上都选：字段名所在单元格，一个单元格" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CtlNum3
        '
        Me.CtlNum3.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum3.Location = New System.Drawing.Point(5, 121)
        Me.CtlNum3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum3.Name = "CtlNum3"
        Me.CtlNum3.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum3.TabIndex = 10
        Me.CtlNum3.Text = "3"
        '
        'CtlNum2
        '
        Me.CtlNum2.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum2.Location = New System.Drawing.Point(5, 76)
        Me.CtlNum2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum2.Name = "CtlNum2"
        Me.CtlNum2.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum2.TabIndex = 9
        Me.CtlNum2.Text = "2"
        '
        'CtlNum1
        '
        Me.CtlNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum1.Location = New System.Drawing.Point(5, 35)
        Me.CtlNum1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum1.Name = "CtlNum1"
        Me.CtlNum1.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum1.TabIndex = 8
        Me.CtlNum1.Text = "1"
        '
        'TR13
        '
        Me.TR13.Location = New System.Drawing.Point(156, 120)
        Me.TR13.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR13.Prompt = "选择一个单元格（方向，如借、贷）"
        Me.TR13.Title = "在Excel中选取"
        Me.TR13.Name = "TR13"
        Me.TR13.Size = New System.Drawing.Size(192, 26)
        Me.TR13.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(40, 126)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "方向："
        '
        'TR12
        '
        Me.TR12.Location = New System.Drawing.Point(156, 75)
        Me.TR12.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR12.Prompt = "选择一个单元格（科目名称）"
        Me.TR12.Title = "在Excel中选取"
        Me.TR12.Name = "TR12"
        Me.TR12.Size = New System.Drawing.Size(192, 26)
        Me.TR12.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(40, 82)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "科目名称："
        '
        'TR11
        '
        Me.TR11.Location = New System.Drawing.Point(156, 34)
        Me.TR11.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR11.Prompt = "选择一个单元格（凭证编号）"
        Me.TR11.Title = "在Excel中选取"
        Me.TR11.Name = "TR11"
        Me.TR11.Size = New System.Drawing.Size(192, 26)
        Me.TR11.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(40, 41)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "凭证编号："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureInfo2)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.CtlNum4)
        Me.GroupBox2.Controls.Add(Me.TR15)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 305)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(368, 111)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "结果存放"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo2.Location = New System.Drawing.Point(29, 80)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo2.TabIndex = 14
        Me.PictureInfo2.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.DarkRed
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(53, 81)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(217, 15)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "字段名所在单元格，一个单元格" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CtlNum4
        '
        Me.CtlNum4.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum4.Location = New System.Drawing.Point(5, 32)
        Me.CtlNum4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum4.Name = "CtlNum4"
        Me.CtlNum4.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum4.TabIndex = 10
        Me.CtlNum4.Text = "="
        '
        'TR15
        '
        Me.TR15.Location = New System.Drawing.Point(159, 35)
        Me.TR15.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR15.Prompt = "选择一个单元格，用于保存生成的对方科目"
        Me.TR15.Title = "在Excel中选取"
        Me.TR15.Name = "TR15"
        Me.TR15.Size = New System.Drawing.Size(189, 26)
        Me.TR15.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(40, 39)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "对方科目："
        '
        'Button1
        '
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(247, 424)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(109, 45)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "开始生成"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lbl_stat, Me.procbar, Me.ToolStripDropDownButton1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 527)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(955, 27)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'lbl_stat
        '
        Me.lbl_stat.AutoSize = False
        Me.lbl_stat.Name = "lbl_stat"
        Me.lbl_stat.Size = New System.Drawing.Size(200, 22)
        Me.lbl_stat.Text = "状态："
        Me.lbl_stat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'procbar
        '
        Me.procbar.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.procbar.Name = "procbar"
        Me.procbar.Size = New System.Drawing.Size(133, 21)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.载入配置ToolStripMenuItem, Me.ToolStripSeparator1, Me.保存当前配置ToolStripMenuItem, Me.管理配置ToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.setting_16px
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(29, 25)
        Me.ToolStripDropDownButton1.Text = "配置"
        '
        '载入配置ToolStripMenuItem
        '
        Me.载入配置ToolStripMenuItem.Name = "载入配置ToolStripMenuItem"
        Me.载入配置ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.载入配置ToolStripMenuItem.Text = "载入配置"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(165, 6)
        '
        '保存当前配置ToolStripMenuItem
        '
        Me.保存当前配置ToolStripMenuItem.Name = "保存当前配置ToolStripMenuItem"
        Me.保存当前配置ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.保存当前配置ToolStripMenuItem.Text = "保存当前配置"
        '
        '管理配置ToolStripMenuItem
        '
        Me.管理配置ToolStripMenuItem.Name = "管理配置ToolStripMenuItem"
        Me.管理配置ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.管理配置ToolStripMenuItem.Text = "管理配置"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(384, 10)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(527, 459)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "示例"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.DarkRed
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(21, 391)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(187, 15)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "注：凭证编号必须排序过！"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.Audit.opp_001
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(5, 22)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(512, 426)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(15, 12)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(931, 510)
        Me.TabControl1.TabIndex = 13
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.ckExactTwoCol)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage2.Size = New System.Drawing.Size(923, 481)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "借贷分两列"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ckExactTwoCol
        '
        Me.ckExactTwoCol.AutoSize = True
        Me.ckExactTwoCol.Location = New System.Drawing.Point(37, 438)
        Me.ckExactTwoCol.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ckExactTwoCol.Name = "ckExactTwoCol"
        Me.ckExactTwoCol.Size = New System.Drawing.Size(119, 19)
        Me.ckExactTwoCol.TabIndex = 17
        Me.ckExactTwoCol.Text = "准确匹配模式"
        Me.ToolTip1.SetToolTip(Me.ckExactTwoCol, "准确对方科目。只匹配金额一样的对方科目。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "允许拆分金额（按照就近拆分原则）。")
        Me.ckExactTwoCol.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.PictureInfo7)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.PictureInfo3)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.CtlNum6)
        Me.GroupBox4.Controls.Add(Me.TR04)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.PictureInfo4)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.CtlNum7)
        Me.GroupBox4.Controls.Add(Me.CtlNum8)
        Me.GroupBox4.Controls.Add(Me.CtlNum9)
        Me.GroupBox4.Controls.Add(Me.TR03)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.TR02)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.TR01)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(368, 281)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "字段选择"
        '
        'PictureInfo7
        '
        Me.PictureInfo7.Image = CType(resources.GetObject("PictureInfo7.Image"), System.Drawing.Image)
        Me.PictureInfo7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo7.Location = New System.Drawing.Point(156, 152)
        Me.PictureInfo7.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureInfo7.Name = "PictureInfo7"
        Me.PictureInfo7.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo7.TabIndex = 25
        Me.PictureInfo7.TabStop = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(184, 155)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(157, 15)
        Me.Label17.TabIndex = 24
        Me.Label17.Text = "借方发生额，允许负数" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureInfo3
        '
        Me.PictureInfo3.Image = CType(resources.GetObject("PictureInfo3.Image"), System.Drawing.Image)
        Me.PictureInfo3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo3.Location = New System.Drawing.Point(156, 214)
        Me.PictureInfo3.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo3.TabIndex = 23
        Me.PictureInfo3.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(184, 216)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(157, 15)
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "贷方发生额，允许负数" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CtlNum6
        '
        Me.CtlNum6.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum6.Location = New System.Drawing.Point(5, 181)
        Me.CtlNum6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum6.Name = "CtlNum6"
        Me.CtlNum6.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum6.TabIndex = 15
        Me.CtlNum6.Text = "4"
        '
        'TR04
        '
        Me.TR04.Location = New System.Drawing.Point(156, 180)
        Me.TR04.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR04.Prompt = "选择一个单元格（贷方发生金额）"
        Me.TR04.Title = "在Excel中选取"
        Me.TR04.Name = "TR04"
        Me.TR04.Size = New System.Drawing.Size(192, 26)
        Me.TR04.TabIndex = 14
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(40, 186)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 15)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "贷方发生额："
        '
        'PictureInfo4
        '
        Me.PictureInfo4.Image = CType(resources.GetObject("PictureInfo4.Image"), System.Drawing.Image)
        Me.PictureInfo4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo4.Location = New System.Drawing.Point(27, 246)
        Me.PictureInfo4.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo4.TabIndex = 12
        Me.PictureInfo4.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.DarkRed
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(48, 248)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(292, 15)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "以上都选：字段名所在单元格，一个单元格" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CtlNum7
        '
        Me.CtlNum7.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum7.Location = New System.Drawing.Point(5, 121)
        Me.CtlNum7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum7.Name = "CtlNum7"
        Me.CtlNum7.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum7.TabIndex = 10
        Me.CtlNum7.Text = "3"
        '
        'CtlNum8
        '
        Me.CtlNum8.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum8.Location = New System.Drawing.Point(5, 76)
        Me.CtlNum8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum8.Name = "CtlNum8"
        Me.CtlNum8.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum8.TabIndex = 9
        Me.CtlNum8.Text = "2"
        '
        'CtlNum9
        '
        Me.CtlNum9.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum9.Location = New System.Drawing.Point(5, 35)
        Me.CtlNum9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum9.Name = "CtlNum9"
        Me.CtlNum9.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum9.TabIndex = 8
        Me.CtlNum9.Text = "1"
        '
        'TR03
        '
        Me.TR03.Location = New System.Drawing.Point(156, 120)
        Me.TR03.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR03.Prompt = "选择一个单元格（借方发生金额）"
        Me.TR03.Title = "在Excel中选取"
        Me.TR03.Name = "TR03"
        Me.TR03.Size = New System.Drawing.Size(192, 26)
        Me.TR03.TabIndex = 7
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(40, 126)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 15)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "借方发生额："
        '
        'TR02
        '
        Me.TR02.Location = New System.Drawing.Point(156, 75)
        Me.TR02.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR02.Prompt = "选择一个单元格（科目名称）"
        Me.TR02.Title = "在Excel中选取"
        Me.TR02.Name = "TR02"
        Me.TR02.Size = New System.Drawing.Size(192, 26)
        Me.TR02.TabIndex = 5
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(40, 82)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 15)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "科目名称："
        '
        'TR01
        '
        Me.TR01.Location = New System.Drawing.Point(156, 34)
        Me.TR01.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR01.Prompt = "选择一个单元格（凭证编号）"
        Me.TR01.Title = "在Excel中选取"
        Me.TR01.Name = "TR01"
        Me.TR01.Size = New System.Drawing.Size(192, 26)
        Me.TR01.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(40, 41)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 15)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "凭证编号："
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.PictureBox2)
        Me.GroupBox5.Location = New System.Drawing.Point(384, 10)
        Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox5.Size = New System.Drawing.Size(527, 459)
        Me.GroupBox5.TabIndex = 15
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "示例"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.DarkRed
        Me.Label18.Location = New System.Drawing.Point(19, 391)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(187, 15)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "注：凭证编号必须排序过！"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = My.Resources.Audit.opp_002
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(7, 24)
        Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(512, 426)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PictureInfo6)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.CtlNum10)
        Me.GroupBox6.Controls.Add(Me.TR05)
        Me.GroupBox6.Controls.Add(Me.Label16)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 305)
        Me.GroupBox6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox6.Size = New System.Drawing.Size(368, 111)
        Me.GroupBox6.TabIndex = 13
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "结果存放"
        '
        'PictureInfo6
        '
        Me.PictureInfo6.Image = CType(resources.GetObject("PictureInfo6.Image"), System.Drawing.Image)
        Me.PictureInfo6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureInfo6.Location = New System.Drawing.Point(29, 80)
        Me.PictureInfo6.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.PictureInfo6.Name = "PictureInfo6"
        Me.PictureInfo6.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo6.TabIndex = 14
        Me.PictureInfo6.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.DarkRed
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(53, 81)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(217, 15)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "字段名所在单元格，一个单元格" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'CtlNum10
        '
        Me.CtlNum10.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.CtlNum10.Location = New System.Drawing.Point(5, 32)
        Me.CtlNum10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CtlNum10.Name = "CtlNum10"
        Me.CtlNum10.Size = New System.Drawing.Size(29, 29)
        Me.CtlNum10.TabIndex = 10
        Me.CtlNum10.Text = "="
        '
        'TR05
        '
        Me.TR05.Location = New System.Drawing.Point(159, 35)
        Me.TR05.Margin = New System.Windows.Forms.Padding(5, 5, 5, 5)
        Me.TR05.Prompt = "选择一个单元格，用于保存生成的对方科目"
        Me.TR05.Title = "在Excel中选取"
        Me.TR05.Name = "TR05"
        Me.TR05.Size = New System.Drawing.Size(189, 26)
        Me.TR05.TabIndex = 9
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(40, 39)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 15)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "对方科目："
        '
        'Button2
        '
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(247, 424)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(109, 45)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "开始生成"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ckExactSameCol)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.TabPage1.Size = New System.Drawing.Size(923, 481)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "借贷同一列"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ckExactSameCol
        '
        Me.ckExactSameCol.AutoSize = True
        Me.ckExactSameCol.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ckExactSameCol.Location = New System.Drawing.Point(37, 438)
        Me.ckExactSameCol.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.ckExactSameCol.Name = "ckExactSameCol"
        Me.ckExactSameCol.Size = New System.Drawing.Size(119, 19)
        Me.ckExactSameCol.TabIndex = 18
        Me.ckExactSameCol.Text = "准确匹配模式"
        Me.ToolTip1.SetToolTip(Me.ckExactSameCol, "准确对方科目。只匹配金额一样的对方科目。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "允许拆分金额（按照就近拆分原则）。")
        Me.ckExactSameCol.UseVisualStyleBackColor = True
        '
        'Opposite_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(955, 554)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.MaximizeBox = False
        Me.Name = "Opposite_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "生成对方科目"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TR11 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TR13 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TR12 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TR15 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lbl_stat As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents procbar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents CtlNum3 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum2 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum1 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum4 As VelnoMex.Component.CtlNum
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents CtlNum5 As VelnoMex.Component.CtlNum
    Friend WithEvents TR14 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo5 As VelnoMex.Component.PictureInfo
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo3 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CtlNum6 As VelnoMex.Component.CtlNum
    Friend WithEvents TR04 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo4 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CtlNum7 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum8 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum9 As VelnoMex.Component.CtlNum
    Friend WithEvents TR03 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TR02 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TR01 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureInfo6 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents CtlNum10 As VelnoMex.Component.CtlNum
    Friend WithEvents TR05 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents PictureInfo7 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents 载入配置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 保存当前配置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 管理配置ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ckExactTwoCol As System.Windows.Forms.CheckBox
    Friend WithEvents ckExactSameCol As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
End Class
