Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SameDel_Form
    Inherits VelnoMex.Component.MyForm
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SameDel_Form))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PanelSave = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbSave = New System.Windows.Forms.ComboBox()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.PanelCount = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudMax = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudMin = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cmbCount = New System.Windows.Forms.ComboBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.全部选中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全部不选中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng2 = New VelnoMex.Component.Textbox_rng()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.PanelSave2 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
        Me.cmbSave2 = New System.Windows.Forms.ComboBox()
        Me.PanelCount2 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudMax2 = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudMin2 = New System.Windows.Forms.NumericUpDown()
        Me.cmbCount2 = New System.Windows.Forms.ComboBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng3 = New VelnoMex.Component.Textbox_rng()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.PanelSave3 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbSave3 = New System.Windows.Forms.ComboBox()
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
        Me.PanelCount3 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nudMax3 = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudMin3 = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbCount3 = New System.Windows.Forms.ComboBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng4 = New VelnoMex.Component.Textbox_rng()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.PanelSave4 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbSave4 = New System.Windows.Forms.ComboBox()
        Me.PictureInfo5 = New VelnoMex.Component.PictureInfo()
        Me.PanelCount4 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudMax4 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudMin4 = New System.Windows.Forms.NumericUpDown()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmbCount4 = New System.Windows.Forms.ComboBox()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.PanelSave5 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbSave5 = New System.Windows.Forms.ComboBox()
        Me.PictureInfo6 = New VelnoMex.Component.PictureInfo()
        Me.PanelCount5 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.nudMax5 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.nudMin5 = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmbCount5 = New System.Windows.Forms.ComboBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng5 = New VelnoMex.Component.Textbox_rng()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.cmb_sp4 = New System.Windows.Forms.ComboBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox3.SuspendLayout()
        Me.PanelSave.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCount.SuspendLayout()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.PanelSave2.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCount2.SuspendLayout()
        CType(Me.nudMax2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.PanelSave3.SuspendLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCount3.SuspendLayout()
        CType(Me.nudMax3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.PanelSave4.SuspendLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCount4.SuspendLayout()
        CType(Me.nudMax4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.PanelSave5.SuspendLayout()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelCount5.SuspendLayout()
        CType(Me.nudMax5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudMin5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.PanelSave)
        Me.GroupBox3.Controls.Add(Me.PanelCount)
        Me.GroupBox3.Controls.Add(Me.cmbCount)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'PanelSave
        '
        resources.ApplyResources(Me.PanelSave, "PanelSave")
        Me.PanelSave.Controls.Add(Me.Label21)
        Me.PanelSave.Controls.Add(Me.cmbSave)
        Me.PanelSave.Controls.Add(Me.PictureInfo1)
        Me.PanelSave.Name = "PanelSave"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'cmbSave
        '
        resources.ApplyResources(Me.cmbSave, "cmbSave")
        Me.cmbSave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSave.FormattingEnabled = True
        Me.cmbSave.Items.AddRange(New Object() {resources.GetString("cmbSave.Items"), resources.GetString("cmbSave.Items1"), resources.GetString("cmbSave.Items2")})
        Me.cmbSave.Name = "cmbSave"
        '
        'PictureInfo1
        '
        resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.TabStop = False
        '
        'PanelCount
        '
        resources.ApplyResources(Me.PanelCount, "PanelCount")
        Me.PanelCount.Controls.Add(Me.Label4)
        Me.PanelCount.Controls.Add(Me.nudMax)
        Me.PanelCount.Controls.Add(Me.Label5)
        Me.PanelCount.Controls.Add(Me.nudMin)
        Me.PanelCount.Controls.Add(Me.Label23)
        Me.PanelCount.Name = "PanelCount"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'nudMax
        '
        resources.ApplyResources(Me.nudMax, "nudMax")
        Me.nudMax.Name = "nudMax"
        Me.nudMax.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'nudMin
        '
        resources.ApplyResources(Me.nudMin, "nudMin")
        Me.nudMin.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMin.Name = "nudMin"
        Me.nudMin.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'cmbCount
        '
        resources.ApplyResources(Me.cmbCount, "cmbCount")
        Me.cmbCount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCount.FormattingEnabled = True
        Me.cmbCount.Items.AddRange(New Object() {resources.GetString("cmbCount.Items"), resources.GetString("cmbCount.Items1"), resources.GetString("cmbCount.Items2"), resources.GetString("cmbCount.Items3")})
        Me.cmbCount.Name = "cmbCount"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Textbox_rng1
        '
        resources.ApplyResources(Me.Textbox_rng1, "Textbox_rng1")
        Me.Textbox_rng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.WorkbookNameRange
        Me.Textbox_rng1.AllowOneCell = False
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Prompt = "任意选择范围表格"
        Me.Textbox_rng1.Title = "区域："
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.CheckBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.CheckBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        resources.ApplyResources(Me.CheckBox5, "CheckBox5")
        Me.CheckBox5.Checked = True
        Me.CheckBox5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.CheckedListBox1)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'CheckedListBox1
        '
        resources.ApplyResources(Me.CheckedListBox1, "CheckedListBox1")
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.CheckedListBox1.FormattingEnabled = True
        Me.CheckedListBox1.Name = "CheckedListBox1"
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全部选中ToolStripMenuItem, Me.全部不选中ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        '全部选中ToolStripMenuItem
        '
        resources.ApplyResources(Me.全部选中ToolStripMenuItem, "全部选中ToolStripMenuItem")
        Me.全部选中ToolStripMenuItem.Name = "全部选中ToolStripMenuItem"
        '
        '全部不选中ToolStripMenuItem
        '
        resources.ApplyResources(Me.全部不选中ToolStripMenuItem, "全部不选中ToolStripMenuItem")
        Me.全部不选中ToolStripMenuItem.Name = "全部不选中ToolStripMenuItem"
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Textbox_rng2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Textbox_rng2
        '
        resources.ApplyResources(Me.Textbox_rng2, "Textbox_rng2")
        Me.Textbox_rng2.AddressStyle = VelnoMex.Component.RangeAddressStyle.WorkbookNameRange
        Me.Textbox_rng2.AllowOneCell = False
        Me.Textbox_rng2.Name = "Textbox_rng2"
        Me.Textbox_rng2.Prompt = "任意选择范围表格"
        Me.Textbox_rng2.Title = "区域："
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.PanelSave2)
        Me.GroupBox4.Controls.Add(Me.PanelCount2)
        Me.GroupBox4.Controls.Add(Me.cmbCount2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'PanelSave2
        '
        resources.ApplyResources(Me.PanelSave2, "PanelSave2")
        Me.PanelSave2.Controls.Add(Me.Label12)
        Me.PanelSave2.Controls.Add(Me.PictureInfo3)
        Me.PanelSave2.Controls.Add(Me.cmbSave2)
        Me.PanelSave2.Name = "PanelSave2"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'PictureInfo3
        '
        resources.ApplyResources(Me.PictureInfo3, "PictureInfo3")
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.TabStop = False
        '
        'cmbSave2
        '
        resources.ApplyResources(Me.cmbSave2, "cmbSave2")
        Me.cmbSave2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSave2.FormattingEnabled = True
        Me.cmbSave2.Items.AddRange(New Object() {resources.GetString("cmbSave2.Items"), resources.GetString("cmbSave2.Items1"), resources.GetString("cmbSave2.Items2")})
        Me.cmbSave2.Name = "cmbSave2"
        '
        'PanelCount2
        '
        resources.ApplyResources(Me.PanelCount2, "PanelCount2")
        Me.PanelCount2.Controls.Add(Me.Label6)
        Me.PanelCount2.Controls.Add(Me.nudMax2)
        Me.PanelCount2.Controls.Add(Me.Label7)
        Me.PanelCount2.Controls.Add(Me.nudMin2)
        Me.PanelCount2.Name = "PanelCount2"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'nudMax2
        '
        resources.ApplyResources(Me.nudMax2, "nudMax2")
        Me.nudMax2.Name = "nudMax2"
        Me.nudMax2.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'nudMin2
        '
        resources.ApplyResources(Me.nudMin2, "nudMin2")
        Me.nudMin2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMin2.Name = "nudMin2"
        Me.nudMin2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'cmbCount2
        '
        resources.ApplyResources(Me.cmbCount2, "cmbCount2")
        Me.cmbCount2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCount2.FormattingEnabled = True
        Me.cmbCount2.Items.AddRange(New Object() {resources.GetString("cmbCount2.Items"), resources.GetString("cmbCount2.Items1"), resources.GetString("cmbCount2.Items2"), resources.GetString("cmbCount2.Items3")})
        Me.cmbCount2.Name = "cmbCount2"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.CheckBox3)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.Button5)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.Button6)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        resources.ApplyResources(Me.CheckBox3, "CheckBox3")
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.Textbox_rng3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Textbox_rng3
        '
        resources.ApplyResources(Me.Textbox_rng3, "Textbox_rng3")
        Me.Textbox_rng3.AddressStyle = VelnoMex.Component.RangeAddressStyle.WorkbookNameRange
        Me.Textbox_rng3.AllowOneCell = False
        Me.Textbox_rng3.Name = "Textbox_rng3"
        Me.Textbox_rng3.Prompt = "任意选择范围表格"
        Me.Textbox_rng3.Title = "区域："
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.PanelSave3)
        Me.GroupBox8.Controls.Add(Me.PanelCount3)
        Me.GroupBox8.Controls.Add(Me.cmbCount3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'PanelSave3
        '
        resources.ApplyResources(Me.PanelSave3, "PanelSave3")
        Me.PanelSave3.Controls.Add(Me.Label8)
        Me.PanelSave3.Controls.Add(Me.cmbSave3)
        Me.PanelSave3.Controls.Add(Me.PictureInfo4)
        Me.PanelSave3.Name = "PanelSave3"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbSave3
        '
        resources.ApplyResources(Me.cmbSave3, "cmbSave3")
        Me.cmbSave3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSave3.FormattingEnabled = True
        Me.cmbSave3.Items.AddRange(New Object() {resources.GetString("cmbSave3.Items"), resources.GetString("cmbSave3.Items1"), resources.GetString("cmbSave3.Items2")})
        Me.cmbSave3.Name = "cmbSave3"
        '
        'PictureInfo4
        '
        resources.ApplyResources(Me.PictureInfo4, "PictureInfo4")
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.TabStop = False
        '
        'PanelCount3
        '
        resources.ApplyResources(Me.PanelCount3, "PanelCount3")
        Me.PanelCount3.Controls.Add(Me.Label9)
        Me.PanelCount3.Controls.Add(Me.nudMax3)
        Me.PanelCount3.Controls.Add(Me.Label13)
        Me.PanelCount3.Controls.Add(Me.nudMin3)
        Me.PanelCount3.Controls.Add(Me.Label14)
        Me.PanelCount3.Name = "PanelCount3"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'nudMax3
        '
        resources.ApplyResources(Me.nudMax3, "nudMax3")
        Me.nudMax3.Name = "nudMax3"
        Me.nudMax3.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'nudMin3
        '
        resources.ApplyResources(Me.nudMin3, "nudMin3")
        Me.nudMin3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMin3.Name = "nudMin3"
        Me.nudMin3.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'cmbCount3
        '
        resources.ApplyResources(Me.cmbCount3, "cmbCount3")
        Me.cmbCount3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCount3.FormattingEnabled = True
        Me.cmbCount3.Items.AddRange(New Object() {resources.GetString("cmbCount3.Items"), resources.GetString("cmbCount3.Items1"), resources.GetString("cmbCount3.Items2"), resources.GetString("cmbCount3.Items3")})
        Me.cmbCount3.Name = "cmbCount3"
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Controls.Add(Me.CheckBox4)
        Me.TabPage4.Controls.Add(Me.GroupBox9)
        Me.TabPage4.Controls.Add(Me.Button7)
        Me.TabPage4.Controls.Add(Me.GroupBox10)
        Me.TabPage4.Controls.Add(Me.Button8)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        resources.ApplyResources(Me.CheckBox4, "CheckBox4")
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Controls.Add(Me.Textbox_rng4)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Textbox_rng4
        '
        resources.ApplyResources(Me.Textbox_rng4, "Textbox_rng4")
        Me.Textbox_rng4.AddressStyle = VelnoMex.Component.RangeAddressStyle.WorkbookNameRange
        Me.Textbox_rng4.AllowOneCell = False
        Me.Textbox_rng4.Name = "Textbox_rng4"
        Me.Textbox_rng4.Prompt = "任意选择范围表格"
        Me.Textbox_rng4.Title = "区域："
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.PanelSave4)
        Me.GroupBox10.Controls.Add(Me.PanelCount4)
        Me.GroupBox10.Controls.Add(Me.cmbCount4)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'PanelSave4
        '
        resources.ApplyResources(Me.PanelSave4, "PanelSave4")
        Me.PanelSave4.Controls.Add(Me.Label10)
        Me.PanelSave4.Controls.Add(Me.cmbSave4)
        Me.PanelSave4.Controls.Add(Me.PictureInfo5)
        Me.PanelSave4.Name = "PanelSave4"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'cmbSave4
        '
        resources.ApplyResources(Me.cmbSave4, "cmbSave4")
        Me.cmbSave4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSave4.FormattingEnabled = True
        Me.cmbSave4.Items.AddRange(New Object() {resources.GetString("cmbSave4.Items"), resources.GetString("cmbSave4.Items1"), resources.GetString("cmbSave4.Items2")})
        Me.cmbSave4.Name = "cmbSave4"
        '
        'PictureInfo5
        '
        resources.ApplyResources(Me.PictureInfo5, "PictureInfo5")
        Me.PictureInfo5.Name = "PictureInfo5"
        Me.PictureInfo5.TabStop = False
        '
        'PanelCount4
        '
        resources.ApplyResources(Me.PanelCount4, "PanelCount4")
        Me.PanelCount4.Controls.Add(Me.Label11)
        Me.PanelCount4.Controls.Add(Me.nudMax4)
        Me.PanelCount4.Controls.Add(Me.Label15)
        Me.PanelCount4.Controls.Add(Me.nudMin4)
        Me.PanelCount4.Controls.Add(Me.Label20)
        Me.PanelCount4.Name = "PanelCount4"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'nudMax4
        '
        resources.ApplyResources(Me.nudMax4, "nudMax4")
        Me.nudMax4.Name = "nudMax4"
        Me.nudMax4.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'nudMin4
        '
        resources.ApplyResources(Me.nudMin4, "nudMin4")
        Me.nudMin4.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMin4.Name = "nudMin4"
        Me.nudMin4.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'cmbCount4
        '
        resources.ApplyResources(Me.cmbCount4, "cmbCount4")
        Me.cmbCount4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCount4.FormattingEnabled = True
        Me.cmbCount4.Items.AddRange(New Object() {resources.GetString("cmbCount4.Items"), resources.GetString("cmbCount4.Items1"), resources.GetString("cmbCount4.Items2"), resources.GetString("cmbCount4.Items3")})
        Me.cmbCount4.Name = "cmbCount4"
        '
        'Button8
        '
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Controls.Add(Me.GroupBox13)
        Me.TabPage5.Controls.Add(Me.GroupBox14)
        Me.TabPage5.Controls.Add(Me.GroupBox11)
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.GroupBox12)
        Me.TabPage5.Controls.Add(Me.Button10)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Controls.Add(Me.PictureInfo2)
        Me.GroupBox13.Controls.Add(Me.Label3)
        Me.GroupBox13.Controls.Add(Me.Label18)
        Me.GroupBox13.Controls.Add(Me.Label19)
        Me.GroupBox13.Controls.Add(Me.TextBox6)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'PictureInfo2
        '
        resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.TabStop = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'TextBox6
        '
        resources.ApplyResources(Me.TextBox6, "TextBox6")
        Me.TextBox6.Name = "TextBox6"
        '
        'GroupBox14
        '
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Controls.Add(Me.PanelSave5)
        Me.GroupBox14.Controls.Add(Me.PanelCount5)
        Me.GroupBox14.Controls.Add(Me.cmbCount5)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        '
        'PanelSave5
        '
        resources.ApplyResources(Me.PanelSave5, "PanelSave5")
        Me.PanelSave5.Controls.Add(Me.Label2)
        Me.PanelSave5.Controls.Add(Me.cmbSave5)
        Me.PanelSave5.Controls.Add(Me.PictureInfo6)
        Me.PanelSave5.Name = "PanelSave5"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbSave5
        '
        resources.ApplyResources(Me.cmbSave5, "cmbSave5")
        Me.cmbSave5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSave5.FormattingEnabled = True
        Me.cmbSave5.Items.AddRange(New Object() {resources.GetString("cmbSave5.Items"), resources.GetString("cmbSave5.Items1"), resources.GetString("cmbSave5.Items2")})
        Me.cmbSave5.Name = "cmbSave5"
        '
        'PictureInfo6
        '
        resources.ApplyResources(Me.PictureInfo6, "PictureInfo6")
        Me.PictureInfo6.Name = "PictureInfo6"
        Me.PictureInfo6.TabStop = False
        '
        'PanelCount5
        '
        resources.ApplyResources(Me.PanelCount5, "PanelCount5")
        Me.PanelCount5.Controls.Add(Me.Label16)
        Me.PanelCount5.Controls.Add(Me.nudMax5)
        Me.PanelCount5.Controls.Add(Me.Label17)
        Me.PanelCount5.Controls.Add(Me.nudMin5)
        Me.PanelCount5.Controls.Add(Me.Label22)
        Me.PanelCount5.Name = "PanelCount5"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'nudMax5
        '
        resources.ApplyResources(Me.nudMax5, "nudMax5")
        Me.nudMax5.Name = "nudMax5"
        Me.nudMax5.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'nudMin5
        '
        resources.ApplyResources(Me.nudMin5, "nudMin5")
        Me.nudMin5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMin5.Name = "nudMin5"
        Me.nudMin5.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'cmbCount5
        '
        resources.ApplyResources(Me.cmbCount5, "cmbCount5")
        Me.cmbCount5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCount5.FormattingEnabled = True
        Me.cmbCount5.Items.AddRange(New Object() {resources.GetString("cmbCount5.Items"), resources.GetString("cmbCount5.Items1"), resources.GetString("cmbCount5.Items2"), resources.GetString("cmbCount5.Items3")})
        Me.cmbCount5.Name = "cmbCount5"
        '
        'GroupBox11
        '
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Controls.Add(Me.Textbox_rng5)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'Textbox_rng5
        '
        resources.ApplyResources(Me.Textbox_rng5, "Textbox_rng5")
        Me.Textbox_rng5.AddressStyle = VelnoMex.Component.RangeAddressStyle.WorkbookNameRange
        Me.Textbox_rng5.AllowOneCell = False
        Me.Textbox_rng5.Name = "Textbox_rng5"
        Me.Textbox_rng5.Prompt = "任意选择范围表格"
        Me.Textbox_rng5.Title = "区域："
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Controls.Add(Me.cmb_sp4)
        Me.GroupBox12.Controls.Add(Me.TextBox4)
        Me.GroupBox12.Controls.Add(Me.TextBox3)
        Me.GroupBox12.Controls.Add(Me.TextBox2)
        Me.GroupBox12.Controls.Add(Me.TextBox1)
        Me.GroupBox12.Controls.Add(Me.Label1)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'cmb_sp4
        '
        resources.ApplyResources(Me.cmb_sp4, "cmb_sp4")
        Me.cmb_sp4.FormattingEnabled = True
        Me.cmb_sp4.Items.AddRange(New Object() {resources.GetString("cmb_sp4.Items")})
        Me.cmb_sp4.Name = "cmb_sp4"
        '
        'TextBox4
        '
        resources.ApplyResources(Me.TextBox4, "TextBox4")
        Me.TextBox4.Name = "TextBox4"
        '
        'TextBox3
        '
        resources.ApplyResources(Me.TextBox3, "TextBox3")
        Me.TextBox3.Name = "TextBox3"
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.PictureBox1)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = Global.My.Resources.Resources.去重逻辑
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'SameDel_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "SameDel_Form"
        Me.GroupBox3.ResumeLayout(False)
        Me.PanelSave.ResumeLayout(False)
        Me.PanelSave.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCount.ResumeLayout(False)
        Me.PanelCount.PerformLayout()
        CType(Me.nudMax, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.PanelSave2.ResumeLayout(False)
        Me.PanelSave2.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCount2.ResumeLayout(False)
        Me.PanelCount2.PerformLayout()
        CType(Me.nudMax2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.PanelSave3.ResumeLayout(False)
        Me.PanelSave3.PerformLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCount3.ResumeLayout(False)
        Me.PanelCount3.PerformLayout()
        CType(Me.nudMax3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.PanelSave4.ResumeLayout(False)
        Me.PanelSave4.PerformLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCount4.ResumeLayout(False)
        Me.PanelCount4.PerformLayout()
        CType(Me.nudMax4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.PanelSave5.ResumeLayout(False)
        Me.PanelSave5.PerformLayout()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelCount5.ResumeLayout(False)
        Me.PanelCount5.PerformLayout()
        CType(Me.nudMax5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudMin5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
