Imports VelnoMex.Component
Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConditionAccountCheck_Form
    Inherits VelnoMex.Component.MyForm
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConditionAccountCheck_Form))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button7_1 = New System.Windows.Forms.Button()
        Me.BtAccountCheck_1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lbl_r4 = New System.Windows.Forms.Label()
        Me.lbl_r3 = New System.Windows.Forms.Label()
        Me.TextboxRngExist3 = New VelnoMex.Component.Textbox_rng()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextboxRngExist4 = New VelnoMex.Component.Textbox_rng()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TNDecimal_1 = New VelnoMex.Component.TextBox_Num()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TNGroup_1 = New VelnoMex.Component.TextBox_Num()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.NB2 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.NB1 = New System.Windows.Forms.NumericUpDown()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.LbStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TNDecimal = New VelnoMex.Component.TextBox_Num()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TNGroup = New VelnoMex.Component.TextBox_Num()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lbl_r2 = New System.Windows.Forms.Label()
        Me.lbl_r1 = New System.Windows.Forms.Label()
        Me.TextboxRngExist1 = New VelnoMex.Component.Textbox_rng()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextboxRngExist2 = New VelnoMex.Component.Textbox_rng()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.BtAccountCheck = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        CType(Me.NB2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NB1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button7_1
        '
        resources.ApplyResources(Me.Button7_1, "Button7_1")
        Me.Button7_1.Name = "Button7_1"
        Me.ToolTip1.SetToolTip(Me.Button7_1, resources.GetString("Button7_1.ToolTip"))
        Me.Button7_1.UseVisualStyleBackColor = True
        '
        'BtAccountCheck_1
        '
        resources.ApplyResources(Me.BtAccountCheck_1, "BtAccountCheck_1")
        Me.BtAccountCheck_1.Name = "BtAccountCheck_1"
        Me.ToolTip1.SetToolTip(Me.BtAccountCheck_1, resources.GetString("BtAccountCheck_1.ToolTip"))
        Me.BtAccountCheck_1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.lbl_r4)
        Me.GroupBox1.Controls.Add(Me.lbl_r3)
        Me.GroupBox1.Controls.Add(Me.TextboxRngExist3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextboxRngExist4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'lbl_r4
        '
        resources.ApplyResources(Me.lbl_r4, "lbl_r4")
        Me.lbl_r4.Name = "lbl_r4"
        Me.ToolTip1.SetToolTip(Me.lbl_r4, resources.GetString("lbl_r4.ToolTip"))
        '
        'lbl_r3
        '
        resources.ApplyResources(Me.lbl_r3, "lbl_r3")
        Me.lbl_r3.Name = "lbl_r3"
        Me.ToolTip1.SetToolTip(Me.lbl_r3, resources.GetString("lbl_r3.ToolTip"))
        '
        'TextboxRngExist3
        '
        resources.ApplyResources(Me.TextboxRngExist3, "TextboxRngExist3")
        Me.TextboxRngExist3.AddressStyle = VelnoMex.Component.RangeAddressStyle.DollarSign_In_Row_And_Col
        Me.TextboxRngExist3.AllowOneCell = False
        Me.TextboxRngExist3.Name = "TextboxRngExist3"
        Me.TextboxRngExist3.Prompt = "若下拉选择窗口类型，请谨慎操作"
        Me.TextboxRngExist3.Title = "操作区域选择"
        Me.ToolTip1.SetToolTip(Me.TextboxRngExist3, resources.GetString("TextboxRngExist3.ToolTip"))
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'TextboxRngExist4
        '
        resources.ApplyResources(Me.TextboxRngExist4, "TextboxRngExist4")
        Me.TextboxRngExist4.AddressStyle = VelnoMex.Component.RangeAddressStyle.DollarSign_In_Row_And_Col
        Me.TextboxRngExist4.AllowOneCell = False
        Me.TextboxRngExist4.Name = "TextboxRngExist4"
        Me.TextboxRngExist4.Prompt = "若下拉选择窗口类型，请谨慎操作"
        Me.TextboxRngExist4.Title = "操作区域选择"
        Me.ToolTip1.SetToolTip(Me.TextboxRngExist4, resources.GetString("TextboxRngExist4.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.PictureBox1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = Global.My.Resources.Resource.展示框架
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.PictureInfo1)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.TNDecimal_1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.TNGroup_1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        '
        'PictureInfo1
        '
        resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo1, resources.GetString("PictureInfo1.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'TNDecimal_1
        '
        resources.ApplyResources(Me.TNDecimal_1, "TNDecimal_1")
        Me.TNDecimal_1.MaxValue = 9
        Me.TNDecimal_1.MinValue = 0
        Me.TNDecimal_1.Name = "TNDecimal_1"
        Me.ToolTip1.SetToolTip(Me.TNDecimal_1, resources.GetString("TNDecimal_1.ToolTip"))
        Me.TNDecimal_1.Value = 1
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'TNGroup_1
        '
        resources.ApplyResources(Me.TNGroup_1, "TNGroup_1")
        Me.TNGroup_1.MaxValue = 65535
        Me.TNGroup_1.MinValue = 1
        Me.TNGroup_1.Name = "TNGroup_1"
        Me.ToolTip1.SetToolTip(Me.TNGroup_1, resources.GetString("TNGroup_1.ToolTip"))
        Me.TNGroup_1.Value = 1
        '
        'GroupBox10
        '
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.Label10)
        Me.GroupBox10.Controls.Add(Me.RadioButton2)
        Me.GroupBox10.Controls.Add(Me.RadioButton1)
        Me.GroupBox10.Controls.Add(Me.Label5)
        Me.GroupBox10.Controls.Add(Me.Label6)
        Me.GroupBox10.Controls.Add(Me.Label18)
        Me.GroupBox10.Controls.Add(Me.NB2)
        Me.GroupBox10.Controls.Add(Me.Label17)
        Me.GroupBox10.Controls.Add(Me.NB1)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox10, resources.GetString("GroupBox10.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButton2, resources.GetString("RadioButton2.ToolTip"))
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.ToolTip1.SetToolTip(Me.RadioButton1, resources.GetString("RadioButton1.ToolTip"))
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        Me.ToolTip1.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
        '
        'NB2
        '
        resources.ApplyResources(Me.NB2, "NB2")
        Me.NB2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NB2.Name = "NB2"
        Me.ToolTip1.SetToolTip(Me.NB2, resources.GetString("NB2.ToolTip"))
        Me.NB2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'NB1
        '
        resources.ApplyResources(Me.NB1, "NB1")
        Me.NB1.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.NB1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NB1.Name = "NB1"
        Me.ToolTip1.SetToolTip(Me.NB1, resources.GetString("NB1.ToolTip"))
        Me.NB1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'StatusStrip1
        '
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LbStatus})
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.ToolTip1.SetToolTip(Me.StatusStrip1, resources.GetString("StatusStrip1.ToolTip"))
        '
        'LbStatus
        '
        resources.ApplyResources(Me.LbStatus, "LbStatus")
        Me.LbStatus.Name = "LbStatus"
        Me.LbStatus.Spring = True
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.BtAccountCheck)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Name = "TabPage1"
        Me.ToolTip1.SetToolTip(Me.TabPage1, resources.GetString("TabPage1.ToolTip"))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.PictureInfo2)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.TNDecimal)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.TNGroup)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        '
        'PictureInfo2
        '
        resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo2, resources.GetString("PictureInfo2.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'TNDecimal
        '
        resources.ApplyResources(Me.TNDecimal, "TNDecimal")
        Me.TNDecimal.MaxValue = 9
        Me.TNDecimal.MinValue = 0
        Me.TNDecimal.Name = "TNDecimal"
        Me.ToolTip1.SetToolTip(Me.TNDecimal, resources.GetString("TNDecimal.ToolTip"))
        Me.TNDecimal.Value = 1
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'TNGroup
        '
        resources.ApplyResources(Me.TNGroup, "TNGroup")
        Me.TNGroup.MaxValue = 65535
        Me.TNGroup.MinValue = 1
        Me.TNGroup.Name = "TNGroup"
        Me.ToolTip1.SetToolTip(Me.TNGroup, resources.GetString("TNGroup.ToolTip"))
        Me.TNGroup.Value = 1
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.lbl_r2)
        Me.GroupBox5.Controls.Add(Me.lbl_r1)
        Me.GroupBox5.Controls.Add(Me.TextboxRngExist1)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.TextboxRngExist2)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox5, resources.GetString("GroupBox5.ToolTip"))
        '
        'lbl_r2
        '
        resources.ApplyResources(Me.lbl_r2, "lbl_r2")
        Me.lbl_r2.Name = "lbl_r2"
        Me.ToolTip1.SetToolTip(Me.lbl_r2, resources.GetString("lbl_r2.ToolTip"))
        '
        'lbl_r1
        '
        resources.ApplyResources(Me.lbl_r1, "lbl_r1")
        Me.lbl_r1.Name = "lbl_r1"
        Me.ToolTip1.SetToolTip(Me.lbl_r1, resources.GetString("lbl_r1.ToolTip"))
        '
        'TextboxRngExist1
        '
        resources.ApplyResources(Me.TextboxRngExist1, "TextboxRngExist1")
        Me.TextboxRngExist1.AddressStyle = VelnoMex.Component.RangeAddressStyle.DollarSign_In_Row_And_Col
        Me.TextboxRngExist1.AllowOneCell = False
        Me.TextboxRngExist1.Name = "TextboxRngExist1"
        Me.TextboxRngExist1.Prompt = "若下拉选择窗口类型，请谨慎操作"
        Me.TextboxRngExist1.Title = "操作区域选择"
        Me.ToolTip1.SetToolTip(Me.TextboxRngExist1, resources.GetString("TextboxRngExist1.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'TextboxRngExist2
        '
        resources.ApplyResources(Me.TextboxRngExist2, "TextboxRngExist2")
        Me.TextboxRngExist2.AddressStyle = VelnoMex.Component.RangeAddressStyle.DollarSign_In_Row_And_Col
        Me.TextboxRngExist2.AllowOneCell = False
        Me.TextboxRngExist2.Name = "TextboxRngExist2"
        Me.TextboxRngExist2.Prompt = "若下拉选择窗口类型，请谨慎操作"
        Me.TextboxRngExist2.Title = "操作区域选择"
        Me.ToolTip1.SetToolTip(Me.TextboxRngExist2, resources.GetString("TextboxRngExist2.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.ToolTip1.SetToolTip(Me.Button7, resources.GetString("Button7.ToolTip"))
        Me.Button7.UseVisualStyleBackColor = True
        '
        'BtAccountCheck
        '
        resources.ApplyResources(Me.BtAccountCheck, "BtAccountCheck")
        Me.BtAccountCheck.Name = "BtAccountCheck"
        Me.ToolTip1.SetToolTip(Me.BtAccountCheck, resources.GetString("BtAccountCheck.ToolTip"))
        Me.BtAccountCheck.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.PictureBox2)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox6, resources.GetString("GroupBox6.ToolTip"))
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.BackColor = System.Drawing.Color.White
        Me.PictureBox2.Image = Global.My.Resources.Resource.展示框架2
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox10)
        Me.TabPage2.Controls.Add(Me.BtAccountCheck_1)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.Button7_1)
        Me.TabPage2.Name = "TabPage2"
        Me.ToolTip1.SetToolTip(Me.TabPage2, resources.GetString("TabPage2.ToolTip"))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'ConditionAccountCheck_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "ConditionAccountCheck_Form"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        CType(Me.NB2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NB1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
