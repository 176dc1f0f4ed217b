<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Finance_PersonTax_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Finance_PersonTax_Form))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Textbox_rng3 = New VelnoMex.Component.Textbox_rng()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox2011 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Textbox_rng2 = New VelnoMex.Component.Textbox_rng()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.PictureInfo7 = New VelnoMex.Component.PictureInfo()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Textbox_rng7 = New VelnoMex.Component.Textbox_rng()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureInfo5 = New VelnoMex.Component.PictureInfo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PictureInfo6 = New VelnoMex.Component.PictureInfo()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Textbox_rng4 = New VelnoMex.Component.Textbox_rng()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox2019 = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Textbox_rng5 = New VelnoMex.Component.Textbox_rng()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Textbox_rng6 = New VelnoMex.Component.Textbox_rng()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(256, 255)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 31)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(17, 255)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 31)
        Me.Button1.TabIndex = 15
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng1.Location = New System.Drawing.Point(101, 29)
        Me.Textbox_rng1.Prompt = "选择单元格"
        Me.Textbox_rng1.Title = "在Excel中选取"
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Size = New System.Drawing.Size(113, 21)
        Me.Textbox_rng1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.PictureInfo3)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.PictureInfo2)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.PictureInfo1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Textbox_rng3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox2011)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Textbox_rng2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 223)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "编辑公式"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(198, 108)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(17, 12)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "元"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(242, 176)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 12)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "选一个单元格"
        '
        'PictureInfo3
        '
        Me.PictureInfo3.Image = CType(resources.GetObject("PictureInfo3.Image"), System.Drawing.Image)
        Me.PictureInfo3.Location = New System.Drawing.Point(221, 175)
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo3.TabIndex = 14
        Me.PictureInfo3.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(242, 73)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 12)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "选一个单元格"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(221, 72)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo2.TabIndex = 12
        Me.PictureInfo2.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(242, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(77, 12)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "选一个单元格"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(221, 33)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo1.TabIndex = 10
        Me.PictureInfo1.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Silver
        Me.Label5.Location = New System.Drawing.Point(23, 136)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(215, 12)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "___________________________________"
        '
        'Textbox_rng3
        '
        Me.Textbox_rng3.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng3.Location = New System.Drawing.Point(101, 171)
        Me.Textbox_rng3.Prompt = "选择单元格"
        Me.Textbox_rng3.Title = "在Excel中选取"
        Me.Textbox_rng3.Name = "Textbox_rng3"
        Me.Textbox_rng3.Size = New System.Drawing.Size(113, 21)
        Me.Textbox_rng3.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "公式保存到："
        '
        'TextBox2011
        '
        Me.TextBox2011.Location = New System.Drawing.Point(101, 104)
        Me.TextBox2011.Name = "TextBox2011"
        Me.TextBox2011.Size = New System.Drawing.Size(94, 21)
        Me.TextBox2011.TabIndex = 6
        Me.TextBox2011.Text = "3500"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "起征点："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 73)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 12)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "五险一金："
        '
        'Textbox_rng2
        '
        Me.Textbox_rng2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng2.Location = New System.Drawing.Point(101, 68)
        Me.Textbox_rng2.Prompt = "选择单元格"
        Me.Textbox_rng2.Title = "在Excel中选取"
        Me.Textbox_rng2.Name = "Textbox_rng2"
        Me.Textbox_rng2.Size = New System.Drawing.Size(113, 21)
        Me.Textbox_rng2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 12)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "税前工资："
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(357, 327)
        Me.TabControl1.TabIndex = 17
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.LinkLabel1)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(349, 301)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "2019年最新版（5000元起征）"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(129, 264)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(77, 12)
        Me.LinkLabel1.TabIndex = 20
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "2019个税模板"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.PictureInfo7)
        Me.GroupBox2.Controls.Add(Me.Label20)
        Me.GroupBox2.Controls.Add(Me.Textbox_rng7)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.PictureInfo4)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.PictureInfo5)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.PictureInfo6)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Textbox_rng4)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBox2019)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.Textbox_rng5)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Textbox_rng6)
        Me.GroupBox2.Location = New System.Drawing.Point(11, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(326, 223)
        Me.GroupBox2.TabIndex = 17
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "编辑公式"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(242, 108)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(77, 12)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "选一个单元格"
        '
        'PictureInfo7
        '
        Me.PictureInfo7.Image = CType(resources.GetObject("PictureInfo7.Image"), System.Drawing.Image)
        Me.PictureInfo7.Location = New System.Drawing.Point(221, 107)
        Me.PictureInfo7.Name = "PictureInfo7"
        Me.PictureInfo7.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo7.TabIndex = 19
        Me.PictureInfo7.TabStop = False
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(23, 108)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 12)
        Me.Label20.TabIndex = 18
        Me.Label20.Text = "专项扣除："
        '
        'Textbox_rng7
        '
        Me.Textbox_rng7.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng7.Location = New System.Drawing.Point(101, 103)
        Me.Textbox_rng7.Prompt = "选择单元格"
        Me.Textbox_rng7.Title = "在Excel中选取"
        Me.Textbox_rng7.Name = "Textbox_rng7"
        Me.Textbox_rng7.Size = New System.Drawing.Size(113, 21)
        Me.Textbox_rng7.TabIndex = 17
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(198, 145)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(17, 12)
        Me.Label17.TabIndex = 16
        Me.Label17.Text = "元"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(242, 193)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(77, 12)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "选一个单元格"
        '
        'PictureInfo4
        '
        Me.PictureInfo4.Image = CType(resources.GetObject("PictureInfo4.Image"), System.Drawing.Image)
        Me.PictureInfo4.Location = New System.Drawing.Point(221, 192)
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo4.TabIndex = 14
        Me.PictureInfo4.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(242, 73)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 12)
        Me.Label10.TabIndex = 13
        Me.Label10.Text = "选一个单元格"
        '
        'PictureInfo5
        '
        Me.PictureInfo5.Image = CType(resources.GetObject("PictureInfo5.Image"), System.Drawing.Image)
        Me.PictureInfo5.Location = New System.Drawing.Point(221, 72)
        Me.PictureInfo5.Name = "PictureInfo5"
        Me.PictureInfo5.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo5.TabIndex = 12
        Me.PictureInfo5.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(242, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 12)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "选一个单元格"
        '
        'PictureInfo6
        '
        Me.PictureInfo6.Image = CType(resources.GetObject("PictureInfo6.Image"), System.Drawing.Image)
        Me.PictureInfo6.Location = New System.Drawing.Point(221, 33)
        Me.PictureInfo6.Name = "PictureInfo6"
        Me.PictureInfo6.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo6.TabIndex = 10
        Me.PictureInfo6.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.Silver
        Me.Label12.Location = New System.Drawing.Point(23, 164)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(215, 12)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "___________________________________"
        '
        'Textbox_rng4
        '
        Me.Textbox_rng4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng4.Location = New System.Drawing.Point(101, 188)
        Me.Textbox_rng4.Prompt = "选择单元格"
        Me.Textbox_rng4.Title = "在Excel中选取"
        Me.Textbox_rng4.Name = "Textbox_rng4"
        Me.Textbox_rng4.Size = New System.Drawing.Size(113, 21)
        Me.Textbox_rng4.TabIndex = 7
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(23, 194)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(77, 12)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "公式保存到："
        '
        'TextBox2019
        '
        Me.TextBox2019.Location = New System.Drawing.Point(101, 141)
        Me.TextBox2019.Name = "TextBox2019"
        Me.TextBox2019.Size = New System.Drawing.Size(95, 21)
        Me.TextBox2019.TabIndex = 6
        Me.TextBox2019.Text = "5000"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(23, 145)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(53, 12)
        Me.Label14.TabIndex = 5
        Me.Label14.Text = "起征点："
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(23, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(65, 12)
        Me.Label15.TabIndex = 4
        Me.Label15.Text = "五险一金："
        '
        'Textbox_rng5
        '
        Me.Textbox_rng5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng5.Location = New System.Drawing.Point(101, 68)
        Me.Textbox_rng5.Prompt = "选择单元格"
        Me.Textbox_rng5.Title = "在Excel中选取"
        Me.Textbox_rng5.Name = "Textbox_rng5"
        Me.Textbox_rng5.Size = New System.Drawing.Size(113, 21)
        Me.Textbox_rng5.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(23, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 12)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "税前工资："
        '
        'Textbox_rng6
        '
        Me.Textbox_rng6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng6.Location = New System.Drawing.Point(101, 29)
        Me.Textbox_rng6.Prompt = "选择单元格"
        Me.Textbox_rng6.Title = "在Excel中选取"
        Me.Textbox_rng6.Name = "Textbox_rng6"
        Me.Textbox_rng6.Size = New System.Drawing.Size(113, 21)
        Me.Textbox_rng6.TabIndex = 0
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(256, 255)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 31)
        Me.Button3.TabIndex = 19
        Me.Button3.Text = "退出"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(17, 255)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 31)
        Me.Button4.TabIndex = 18
        Me.Button4.Text = "确定"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(349, 301)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "旧版（3500元起征）"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(375, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(354, 327)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "说明"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.FinanceRes.FinTax_2019_2
        Me.PictureBox1.Location = New System.Drawing.Point(5, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(341, 306)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Finance_PersonTax_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 360)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Finance_PersonTax_Form"
        Me.Text = "个人所得税"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng3 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2011 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng2 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo3 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo4 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo5 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo6 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng4 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TextBox2019 As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng5 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng6 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo7 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Textbox_rng7 As VelnoMex.Component.Textbox_rng
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
End Class
