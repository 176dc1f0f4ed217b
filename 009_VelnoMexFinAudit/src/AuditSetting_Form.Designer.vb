<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuditSetting_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AuditSetting_Form))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button_Regular = New VelnoMex.Component.LabelButton()
        Me.Button_numFmt = New VelnoMex.Component.LabelButton()
        Me.Button_About = New VelnoMex.Component.LabelButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.p_regular = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TB_FastPasteKc = New System.Windows.Forms.TextBox()
        Me.ck_pasteV = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btn_saveRegluar = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Buttonfmt3 = New System.Windows.Forms.Button()
        Me.Buttonfmt2 = New System.Windows.Forms.Button()
        Me.Buttonfmt1 = New System.Windows.Forms.Button()
        Me.TextBoxfmt3 = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TextBoxfmt2 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TextBoxfmt1 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.p_about = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.lbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.p_junzhen = New System.Windows.Forms.Panel()
        Me.btn_reg = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lbl_RegInfo = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button4 = New System.Windows.Forms.Button()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.p_regular.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.p_about.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.p_junzhen.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.Color.White
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.Color.LightBlue
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(961, 572)
        Me.SplitContainer1.SplitterDistance = 242
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(239, 594)
        Me.Panel1.TabIndex = 3
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.Button_Regular)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button_numFmt)
        Me.FlowLayoutPanel1.Controls.Add(Me.Button_About)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(17, 199)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(201, 285)
        Me.FlowLayoutPanel1.TabIndex = 2
        '
        'Button_Regular
        '
        Me.Button_Regular.EnableHover = True
        Me.Button_Regular.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_Regular.Location = New System.Drawing.Point(11, 10)
        Me.Button_Regular.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_Regular.Name = "Button_Regular"
        Me.Button_Regular.Size = New System.Drawing.Size(183, 44)
        Me.Button_Regular.TabIndex = 0
        Me.Button_Regular.Text = "设置"
        Me.Button_Regular.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_numFmt
        '
        Me.Button_numFmt.EnableHover = True
        Me.Button_numFmt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_numFmt.Location = New System.Drawing.Point(11, 62)
        Me.Button_numFmt.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_numFmt.Name = "Button_numFmt"
        Me.Button_numFmt.Size = New System.Drawing.Size(183, 44)
        Me.Button_numFmt.TabIndex = 3
        Me.Button_numFmt.Text = "格式化数值"
        Me.Button_numFmt.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button_About
        '
        Me.Button_About.EnableHover = True
        Me.Button_About.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button_About.Location = New System.Drawing.Point(11, 114)
        Me.Button_About.Margin = New System.Windows.Forms.Padding(4)
        Me.Button_About.Name = "Button_About"
        Me.Button_About.Size = New System.Drawing.Size(183, 44)
        Me.Button_About.TabIndex = 1
        Me.Button_About.Text = "关于"
        Me.Button_About.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.bran
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(31, 31)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(177, 136)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(4, 9)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(772, 650)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.p_regular)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(764, 621)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'p_regular
        '
        Me.p_regular.Controls.Add(Me.Button4)
        Me.p_regular.Controls.Add(Me.Label7)
        Me.p_regular.Controls.Add(Me.TB_FastPasteKc)
        Me.p_regular.Controls.Add(Me.ck_pasteV)
        Me.p_regular.Controls.Add(Me.Label6)
        Me.p_regular.Controls.Add(Me.btn_saveRegluar)
        Me.p_regular.ForeColor = System.Drawing.SystemColors.ControlText
        Me.p_regular.Location = New System.Drawing.Point(8, 8)
        Me.p_regular.Margin = New System.Windows.Forms.Padding(4)
        Me.p_regular.Name = "p_regular"
        Me.p_regular.Size = New System.Drawing.Size(703, 490)
        Me.p_regular.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(44, 129)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(453, 15)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "点击键盘即可设定快捷键。 允许Ctrl、Shift、Alt、F1-F12、1-9"
        '
        'TB_FastPasteKc
        '
        Me.TB_FastPasteKc.Location = New System.Drawing.Point(167, 77)
        Me.TB_FastPasteKc.Margin = New System.Windows.Forms.Padding(4)
        Me.TB_FastPasteKc.Name = "TB_FastPasteKc"
        Me.TB_FastPasteKc.Size = New System.Drawing.Size(285, 25)
        Me.TB_FastPasteKc.TabIndex = 26
        '
        'ck_pasteV
        '
        Me.ck_pasteV.AutoSize = True
        Me.ck_pasteV.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ck_pasteV.Location = New System.Drawing.Point(47, 81)
        Me.ck_pasteV.Margin = New System.Windows.Forms.Padding(4)
        Me.ck_pasteV.Name = "ck_pasteV"
        Me.ck_pasteV.Size = New System.Drawing.Size(104, 19)
        Me.ck_pasteV.TabIndex = 25
        Me.ck_pasteV.Text = "启用快捷键"
        Me.ck_pasteV.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label6.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(23, 28)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.Label6.Size = New System.Drawing.Size(655, 34)
        Me.Label6.TabIndex = 24
        Me.Label6.Text = "快捷键 - 粘贴值和数字格式"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btn_saveRegluar
        '
        Me.btn_saveRegluar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_saveRegluar.Location = New System.Drawing.Point(48, 366)
        Me.btn_saveRegluar.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_saveRegluar.Name = "btn_saveRegluar"
        Me.btn_saveRegluar.Size = New System.Drawing.Size(95, 44)
        Me.btn_saveRegluar.TabIndex = 17
        Me.btn_saveRegluar.Text = "保存"
        Me.btn_saveRegluar.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(764, 621)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Buttonfmt3)
        Me.Panel2.Controls.Add(Me.Buttonfmt2)
        Me.Panel2.Controls.Add(Me.Buttonfmt1)
        Me.Panel2.Controls.Add(Me.TextBoxfmt3)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.TextBoxfmt2)
        Me.Panel2.Controls.Add(Me.Label15)
        Me.Panel2.Controls.Add(Me.TextBoxfmt1)
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Panel2.Location = New System.Drawing.Point(8, 8)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(703, 490)
        Me.Panel2.TabIndex = 1
        '
        'Buttonfmt3
        '
        Me.Buttonfmt3.BackgroundImage = My.Resources.Resources.kcolorchooser
        Me.Buttonfmt3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonfmt3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Buttonfmt3.Location = New System.Drawing.Point(491, 208)
        Me.Buttonfmt3.Margin = New System.Windows.Forms.Padding(4)
        Me.Buttonfmt3.Name = "Buttonfmt3"
        Me.Buttonfmt3.Size = New System.Drawing.Size(33, 29)
        Me.Buttonfmt3.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.Buttonfmt3, "在单元格中采集格式")
        Me.Buttonfmt3.UseVisualStyleBackColor = True
        '
        'Buttonfmt2
        '
        Me.Buttonfmt2.BackgroundImage = My.Resources.Resources.kcolorchooser
        Me.Buttonfmt2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonfmt2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Buttonfmt2.Location = New System.Drawing.Point(491, 151)
        Me.Buttonfmt2.Margin = New System.Windows.Forms.Padding(4)
        Me.Buttonfmt2.Name = "Buttonfmt2"
        Me.Buttonfmt2.Size = New System.Drawing.Size(33, 29)
        Me.Buttonfmt2.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.Buttonfmt2, "在单元格中采集格式")
        Me.Buttonfmt2.UseVisualStyleBackColor = True
        '
        'Buttonfmt1
        '
        Me.Buttonfmt1.BackgroundImage = My.Resources.Resources.kcolorchooser
        Me.Buttonfmt1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Buttonfmt1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Buttonfmt1.Location = New System.Drawing.Point(491, 90)
        Me.Buttonfmt1.Margin = New System.Windows.Forms.Padding(4)
        Me.Buttonfmt1.Name = "Buttonfmt1"
        Me.Buttonfmt1.Size = New System.Drawing.Size(33, 29)
        Me.Buttonfmt1.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.Buttonfmt1, "在单元格中采集格式")
        Me.Buttonfmt1.UseVisualStyleBackColor = True
        '
        'TextBoxfmt3
        '
        Me.TextBoxfmt3.Location = New System.Drawing.Point(141, 210)
        Me.TextBoxfmt3.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxfmt3.Name = "TextBoxfmt3"
        Me.TextBoxfmt3.Size = New System.Drawing.Size(340, 25)
        Me.TextBoxfmt3.TabIndex = 33
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(45, 216)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(82, 15)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "日期格式："
        '
        'TextBoxfmt2
        '
        Me.TextBoxfmt2.Location = New System.Drawing.Point(141, 154)
        Me.TextBoxfmt2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxfmt2.Name = "TextBoxfmt2"
        Me.TextBoxfmt2.Size = New System.Drawing.Size(340, 25)
        Me.TextBoxfmt2.TabIndex = 31
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(45, 160)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 15)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "货币格式："
        '
        'TextBoxfmt1
        '
        Me.TextBoxfmt1.Location = New System.Drawing.Point(141, 92)
        Me.TextBoxfmt1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxfmt1.Name = "TextBoxfmt1"
        Me.TextBoxfmt1.Size = New System.Drawing.Size(340, 25)
        Me.TextBoxfmt1.TabIndex = 29
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(45, 99)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 15)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "数字格式："
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(45, 278)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(292, 15)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "以上格式若不设置，则会使用系统默认格式"
        '
        'Button2
        '
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(48, 369)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 44)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "保存"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label12.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.DimGray
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(24, 35)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.Label12.Size = New System.Drawing.Size(655, 34)
        Me.Label12.TabIndex = 1
        Me.Label12.Text = "格式化数值"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.p_about)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(764, 621)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'p_about
        '
        Me.p_about.Controls.Add(Me.Label5)
        Me.p_about.Controls.Add(Me.Label4)
        Me.p_about.Controls.Add(Me.Button1)
        Me.p_about.Controls.Add(Me.LinkLabel1)
        Me.p_about.Controls.Add(Me.lbl)
        Me.p_about.Controls.Add(Me.Label1)
        Me.p_about.Location = New System.Drawing.Point(8, 8)
        Me.p_about.Margin = New System.Windows.Forms.Padding(4)
        Me.p_about.Name = "p_about"
        Me.p_about.Size = New System.Drawing.Size(703, 490)
        Me.p_about.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label5.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(27, 241)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(655, 34)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "联系方式"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(27, 35)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(655, 34)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "版本"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button1
        '
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(493, 79)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(104, 35)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "检查新版本"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.DarkGreen
        Me.LinkLabel1.Location = New System.Drawing.Point(56, 306)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(270, 15)
        Me.LinkLabel1.TabIndex = 9
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "星河软件工作室主页: www.velnomex.com"
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl.Location = New System.Drawing.Point(56, 266)
        Me.lbl.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(0, 15)
        Me.lbl.TabIndex = 7
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(53, 89)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "当前版本："
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.p_junzhen)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(764, 621)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'p_junzhen
        '
        Me.p_junzhen.Controls.Add(Me.btn_reg)
        Me.p_junzhen.Controls.Add(Me.Label8)
        Me.p_junzhen.Controls.Add(Me.lbl_RegInfo)
        Me.p_junzhen.Location = New System.Drawing.Point(11, 8)
        Me.p_junzhen.Margin = New System.Windows.Forms.Padding(4)
        Me.p_junzhen.Name = "p_junzhen"
        Me.p_junzhen.Size = New System.Drawing.Size(703, 490)
        Me.p_junzhen.TabIndex = 1
        '
        'btn_reg
        '
        Me.btn_reg.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btn_reg.Location = New System.Drawing.Point(61, 128)
        Me.btn_reg.Margin = New System.Windows.Forms.Padding(4)
        Me.btn_reg.Name = "btn_reg"
        Me.btn_reg.Size = New System.Drawing.Size(100, 29)
        Me.btn_reg.TabIndex = 40
        Me.btn_reg.Text = "详细"
        Me.btn_reg.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label8.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(24, 39)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Padding = New System.Windows.Forms.Padding(13, 0, 0, 0)
        Me.Label8.Size = New System.Drawing.Size(655, 34)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "注册"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_RegInfo
        '
        Me.lbl_RegInfo.AutoSize = True
        Me.lbl_RegInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lbl_RegInfo.Location = New System.Drawing.Point(60, 88)
        Me.lbl_RegInfo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lbl_RegInfo.Name = "lbl_RegInfo"
        Me.lbl_RegInfo.Size = New System.Drawing.Size(67, 15)
        Me.lbl_RegInfo.TabIndex = 14
        Me.lbl_RegInfo.Text = "注册信息"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "edit.ico")
        Me.ImageList1.Images.SetKeyName(1, "a.png")
        Me.ImageList1.Images.SetKeyName(2, "a1.png")
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(471, 73)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(96, 32)
        Me.Button4.TabIndex = 28
        Me.Button4.Text = "快捷键管理"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'AuditSetting_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(961, 572)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "AuditSetting_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "财务审计 - 设置中心 "
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.p_regular.ResumeLayout(False)
        Me.p_regular.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.p_about.ResumeLayout(False)
        Me.p_about.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.p_junzhen.ResumeLayout(False)
        Me.p_junzhen.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents p_regular As System.Windows.Forms.Panel
    Friend WithEvents p_about As System.Windows.Forms.Panel
    Friend WithEvents p_junzhen As System.Windows.Forms.Panel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents lbl As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btn_saveRegluar As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TB_FastPasteKc As System.Windows.Forms.TextBox
    Friend WithEvents ck_pasteV As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Regular As VelnoMex.Component.LabelButton
    Friend WithEvents Button_About As VelnoMex.Component.LabelButton
    Friend WithEvents Button_numFmt As VelnoMex.Component.LabelButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TextBoxfmt3 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TextBoxfmt2 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TextBoxfmt1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Buttonfmt1 As System.Windows.Forms.Button
    Friend WithEvents Buttonfmt3 As System.Windows.Forms.Button
    Friend WithEvents Buttonfmt2 As System.Windows.Forms.Button
    Friend WithEvents btn_reg As System.Windows.Forms.Button
    Friend WithEvents lbl_RegInfo As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
