Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AreaTS_Form
    Inherits Component.MyForm
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AreaTS_Form))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tbRngArea1 = New VelnoMex.Component.Textbox_rng()
        Me.btnOK1 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblTxtType = New System.Windows.Forms.Label()
        Me.lblKey = New System.Windows.Forms.Label()
        Me.lblFix = New System.Windows.Forms.Label()
        Me.rbNum = New System.Windows.Forms.RadioButton()
        Me.lblType = New System.Windows.Forms.Label()
        Me.cbTxtType = New System.Windows.Forms.ComboBox()
        Me.rbTxtLen = New System.Windows.Forms.RadioButton()
        Me.numFix = New VelnoMex.Component.TextBox_Num()
        Me.cbNumType = New System.Windows.Forms.ComboBox()
        Me.rbBlank = New System.Windows.Forms.RadioButton()
        Me.numNo = New System.Windows.Forms.NumericUpDown()
        Me.cbKey = New System.Windows.Forms.ComboBox()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.rbKey = New System.Windows.Forms.RadioButton()
        Me.rbKeyType = New System.Windows.Forms.RadioButton()
        Me.btnCancel1 = New System.Windows.Forms.Button()
        Me.g2 = New System.Windows.Forms.GroupBox()
        Me.cbReadOrder = New System.Windows.Forms.ComboBox()
        Me.ckComment1 = New System.Windows.Forms.CheckBox()
        Me.ckIgoreBlank1 = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.tbRngArea11 = New VelnoMex.Component.Textbox_rng()
        Me.btnOK11 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblTxtType1 = New System.Windows.Forms.Label()
        Me.lblKey1 = New System.Windows.Forms.Label()
        Me.lblFix1 = New System.Windows.Forms.Label()
        Me.rbNum1 = New System.Windows.Forms.RadioButton()
        Me.lblType1 = New System.Windows.Forms.Label()
        Me.cbTxtType1 = New System.Windows.Forms.ComboBox()
        Me.rbTxtLen1 = New System.Windows.Forms.RadioButton()
        Me.numFix1 = New VelnoMex.Component.TextBox_Num()
        Me.cbNumType1 = New System.Windows.Forms.ComboBox()
        Me.rbBlank1 = New System.Windows.Forms.RadioButton()
        Me.numNo1 = New System.Windows.Forms.NumericUpDown()
        Me.cbKey1 = New System.Windows.Forms.ComboBox()
        Me.txtKey1 = New System.Windows.Forms.TextBox()
        Me.rbKey1 = New System.Windows.Forms.RadioButton()
        Me.rbKeyType1 = New System.Windows.Forms.RadioButton()
        Me.btnCancel11 = New System.Windows.Forms.Button()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cbReadOrder1 = New System.Windows.Forms.ComboBox()
        Me.ckComment11 = New System.Windows.Forms.CheckBox()
        Me.ckIgoreBlank11 = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.ckComment2 = New System.Windows.Forms.CheckBox()
        Me.ckIgoreBlank2 = New System.Windows.Forms.CheckBox()
        Me.tbRngArea2 = New VelnoMex.Component.Textbox_rng()
        Me.btnCancel2 = New System.Windows.Forms.Button()
        Me.btnOK2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbColRow2 = New System.Windows.Forms.RadioButton()
        Me.rbRowCol2 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ckComment3 = New System.Windows.Forms.CheckBox()
        Me.ckIgoreBlank3 = New System.Windows.Forms.CheckBox()
        Me.tbRngArea3 = New VelnoMex.Component.Textbox_rng()
        Me.btnCancel3 = New System.Windows.Forms.Button()
        Me.btnOK3 = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbColRow3 = New System.Windows.Forms.RadioButton()
        Me.rbRowCol3 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.HelpButtonB1 = New VelnoMex.Component.HelpButtonB()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.numNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.g2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.numNo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Name = "TabPage1"
        Me.ToolTip1.SetToolTip(Me.TabPage1, resources.GetString("TabPage1.ToolTip"))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.tbRngArea1)
        Me.Panel1.Controls.Add(Me.btnOK1)
        Me.Panel1.Controls.Add(Me.GroupBox4)
        Me.Panel1.Controls.Add(Me.btnCancel1)
        Me.Panel1.Controls.Add(Me.g2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'tbRngArea1
        '
        resources.ApplyResources(Me.tbRngArea1, "tbRngArea1")
        Me.tbRngArea1.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.tbRngArea1.AllowOneCell = False
        Me.tbRngArea1.Name = "tbRngArea1"
        Me.tbRngArea1.Prompt = "网址"
        Me.tbRngArea1.Title = "标题"
        Me.ToolTip1.SetToolTip(Me.tbRngArea1, resources.GetString("tbRngArea1.ToolTip"))
        '
        'btnOK1
        '
        resources.ApplyResources(Me.btnOK1, "btnOK1")
        Me.btnOK1.Name = "btnOK1"
        Me.ToolTip1.SetToolTip(Me.btnOK1, resources.GetString("btnOK1.ToolTip"))
        Me.btnOK1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.lblTxtType)
        Me.GroupBox4.Controls.Add(Me.lblKey)
        Me.GroupBox4.Controls.Add(Me.lblFix)
        Me.GroupBox4.Controls.Add(Me.rbNum)
        Me.GroupBox4.Controls.Add(Me.lblType)
        Me.GroupBox4.Controls.Add(Me.cbTxtType)
        Me.GroupBox4.Controls.Add(Me.rbTxtLen)
        Me.GroupBox4.Controls.Add(Me.numFix)
        Me.GroupBox4.Controls.Add(Me.cbNumType)
        Me.GroupBox4.Controls.Add(Me.rbBlank)
        Me.GroupBox4.Controls.Add(Me.numNo)
        Me.GroupBox4.Controls.Add(Me.cbKey)
        Me.GroupBox4.Controls.Add(Me.txtKey)
        Me.GroupBox4.Controls.Add(Me.rbKey)
        Me.GroupBox4.Controls.Add(Me.rbKeyType)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
        '
        'lblTxtType
        '
        resources.ApplyResources(Me.lblTxtType, "lblTxtType")
        Me.lblTxtType.Name = "lblTxtType"
        Me.ToolTip1.SetToolTip(Me.lblTxtType, resources.GetString("lblTxtType.ToolTip"))
        '
        'lblKey
        '
        resources.ApplyResources(Me.lblKey, "lblKey")
        Me.lblKey.Name = "lblKey"
        Me.ToolTip1.SetToolTip(Me.lblKey, resources.GetString("lblKey.ToolTip"))
        '
        'lblFix
        '
        resources.ApplyResources(Me.lblFix, "lblFix")
        Me.lblFix.Name = "lblFix"
        Me.ToolTip1.SetToolTip(Me.lblFix, resources.GetString("lblFix.ToolTip"))
        '
        'rbNum
        '
        resources.ApplyResources(Me.rbNum, "rbNum")
        Me.rbNum.Checked = True
        Me.rbNum.Name = "rbNum"
        Me.rbNum.TabStop = True
        Me.rbNum.Tag = "area"
        Me.ToolTip1.SetToolTip(Me.rbNum, resources.GetString("rbNum.ToolTip"))
        Me.rbNum.UseVisualStyleBackColor = True
        '
        'lblType
        '
        resources.ApplyResources(Me.lblType, "lblType")
        Me.lblType.Name = "lblType"
        Me.ToolTip1.SetToolTip(Me.lblType, resources.GetString("lblType.ToolTip"))
        '
        'cbTxtType
        '
        resources.ApplyResources(Me.cbTxtType, "cbTxtType")
        Me.cbTxtType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTxtType.FormattingEnabled = True
        Me.cbTxtType.Items.AddRange(New Object() {resources.GetString("cbTxtType.Items"), resources.GetString("cbTxtType.Items1"), resources.GetString("cbTxtType.Items2")})
        Me.cbTxtType.Name = "cbTxtType"
        Me.ToolTip1.SetToolTip(Me.cbTxtType, resources.GetString("cbTxtType.ToolTip"))
        '
        'rbTxtLen
        '
        resources.ApplyResources(Me.rbTxtLen, "rbTxtLen")
        Me.rbTxtLen.Name = "rbTxtLen"
        Me.ToolTip1.SetToolTip(Me.rbTxtLen, resources.GetString("rbTxtLen.ToolTip"))
        Me.rbTxtLen.UseVisualStyleBackColor = True
        '
        'numFix
        '
        resources.ApplyResources(Me.numFix, "numFix")
        Me.numFix.MaxValue = 16384
        Me.numFix.MinValue = 1
        Me.numFix.Name = "numFix"
        Me.ToolTip1.SetToolTip(Me.numFix, resources.GetString("numFix.ToolTip"))
        Me.numFix.Value = 1
        '
        'cbNumType
        '
        resources.ApplyResources(Me.cbNumType, "cbNumType")
        Me.cbNumType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNumType.FormattingEnabled = True
        Me.cbNumType.Items.AddRange(New Object() {resources.GetString("cbNumType.Items"), resources.GetString("cbNumType.Items1")})
        Me.cbNumType.Name = "cbNumType"
        Me.ToolTip1.SetToolTip(Me.cbNumType, resources.GetString("cbNumType.ToolTip"))
        '
        'rbBlank
        '
        resources.ApplyResources(Me.rbBlank, "rbBlank")
        Me.rbBlank.Name = "rbBlank"
        Me.ToolTip1.SetToolTip(Me.rbBlank, resources.GetString("rbBlank.ToolTip"))
        Me.rbBlank.UseVisualStyleBackColor = True
        '
        'numNo
        '
        resources.ApplyResources(Me.numNo, "numNo")
        Me.numNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNo.Name = "numNo"
        Me.ToolTip1.SetToolTip(Me.numNo, resources.GetString("numNo.ToolTip"))
        Me.numNo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbKey
        '
        resources.ApplyResources(Me.cbKey, "cbKey")
        Me.cbKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKey.FormattingEnabled = True
        Me.cbKey.Items.AddRange(New Object() {resources.GetString("cbKey.Items"), resources.GetString("cbKey.Items1"), resources.GetString("cbKey.Items2"), resources.GetString("cbKey.Items3"), resources.GetString("cbKey.Items4")})
        Me.cbKey.Name = "cbKey"
        Me.ToolTip1.SetToolTip(Me.cbKey, resources.GetString("cbKey.ToolTip"))
        '
        'txtKey
        '
        resources.ApplyResources(Me.txtKey, "txtKey")
        Me.txtKey.Name = "txtKey"
        Me.ToolTip1.SetToolTip(Me.txtKey, resources.GetString("txtKey.ToolTip"))
        '
        'rbKey
        '
        resources.ApplyResources(Me.rbKey, "rbKey")
        Me.rbKey.Name = "rbKey"
        Me.rbKey.Tag = "assign"
        Me.ToolTip1.SetToolTip(Me.rbKey, resources.GetString("rbKey.ToolTip"))
        Me.rbKey.UseVisualStyleBackColor = True
        '
        'rbKeyType
        '
        resources.ApplyResources(Me.rbKeyType, "rbKeyType")
        Me.rbKeyType.Name = "rbKeyType"
        Me.rbKeyType.Tag = "area"
        Me.ToolTip1.SetToolTip(Me.rbKeyType, resources.GetString("rbKeyType.ToolTip"))
        Me.rbKeyType.UseVisualStyleBackColor = True
        '
        'btnCancel1
        '
        resources.ApplyResources(Me.btnCancel1, "btnCancel1")
        Me.btnCancel1.Name = "btnCancel1"
        Me.ToolTip1.SetToolTip(Me.btnCancel1, resources.GetString("btnCancel1.ToolTip"))
        Me.btnCancel1.UseVisualStyleBackColor = True
        '
        'g2
        '
        resources.ApplyResources(Me.g2, "g2")
        Me.g2.Controls.Add(Me.cbReadOrder)
        Me.g2.Controls.Add(Me.ckComment1)
        Me.g2.Controls.Add(Me.ckIgoreBlank1)
        Me.g2.Controls.Add(Me.Label9)
        Me.g2.Name = "g2"
        Me.g2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.g2, resources.GetString("g2.ToolTip"))
        '
        'cbReadOrder
        '
        resources.ApplyResources(Me.cbReadOrder, "cbReadOrder")
        Me.cbReadOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbReadOrder.FormattingEnabled = True
        Me.cbReadOrder.Items.AddRange(New Object() {resources.GetString("cbReadOrder.Items"), resources.GetString("cbReadOrder.Items1")})
        Me.cbReadOrder.Name = "cbReadOrder"
        Me.ToolTip1.SetToolTip(Me.cbReadOrder, resources.GetString("cbReadOrder.ToolTip"))
        '
        'ckComment1
        '
        resources.ApplyResources(Me.ckComment1, "ckComment1")
        Me.ckComment1.Name = "ckComment1"
        Me.ToolTip1.SetToolTip(Me.ckComment1, resources.GetString("ckComment1.ToolTip"))
        Me.ckComment1.UseVisualStyleBackColor = True
        '
        'ckIgoreBlank1
        '
        resources.ApplyResources(Me.ckIgoreBlank1, "ckIgoreBlank1")
        Me.ckIgoreBlank1.Name = "ckIgoreBlank1"
        Me.ToolTip1.SetToolTip(Me.ckIgoreBlank1, resources.GetString("ckIgoreBlank1.ToolTip"))
        Me.ckIgoreBlank1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Controls.Add(Me.Panel5)
        Me.TabPage4.Name = "TabPage4"
        Me.ToolTip1.SetToolTip(Me.TabPage4, resources.GetString("TabPage4.ToolTip"))
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Controls.Add(Me.tbRngArea11)
        Me.Panel5.Controls.Add(Me.btnOK11)
        Me.Panel5.Controls.Add(Me.GroupBox7)
        Me.Panel5.Controls.Add(Me.btnCancel11)
        Me.Panel5.Controls.Add(Me.GroupBox8)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Name = "Panel5"
        Me.ToolTip1.SetToolTip(Me.Panel5, resources.GetString("Panel5.ToolTip"))
        '
        'tbRngArea11
        '
        resources.ApplyResources(Me.tbRngArea11, "tbRngArea11")
        Me.tbRngArea11.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.tbRngArea11.AllowOneCell = False
        Me.tbRngArea11.Name = "tbRngArea11"
        Me.tbRngArea11.Prompt = "网址"
        Me.tbRngArea11.Title = "标题"
        Me.ToolTip1.SetToolTip(Me.tbRngArea11, resources.GetString("tbRngArea11.ToolTip"))
        '
        'btnOK11
        '
        resources.ApplyResources(Me.btnOK11, "btnOK11")
        Me.btnOK11.Name = "btnOK11"
        Me.ToolTip1.SetToolTip(Me.btnOK11, resources.GetString("btnOK11.ToolTip"))
        Me.btnOK11.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.lblTxtType1)
        Me.GroupBox7.Controls.Add(Me.lblKey1)
        Me.GroupBox7.Controls.Add(Me.lblFix1)
        Me.GroupBox7.Controls.Add(Me.rbNum1)
        Me.GroupBox7.Controls.Add(Me.lblType1)
        Me.GroupBox7.Controls.Add(Me.cbTxtType1)
        Me.GroupBox7.Controls.Add(Me.rbTxtLen1)
        Me.GroupBox7.Controls.Add(Me.numFix1)
        Me.GroupBox7.Controls.Add(Me.cbNumType1)
        Me.GroupBox7.Controls.Add(Me.rbBlank1)
        Me.GroupBox7.Controls.Add(Me.numNo1)
        Me.GroupBox7.Controls.Add(Me.cbKey1)
        Me.GroupBox7.Controls.Add(Me.txtKey1)
        Me.GroupBox7.Controls.Add(Me.rbKey1)
        Me.GroupBox7.Controls.Add(Me.rbKeyType1)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox7, resources.GetString("GroupBox7.ToolTip"))
        '
        'lblTxtType1
        '
        resources.ApplyResources(Me.lblTxtType1, "lblTxtType1")
        Me.lblTxtType1.Name = "lblTxtType1"
        Me.ToolTip1.SetToolTip(Me.lblTxtType1, resources.GetString("lblTxtType1.ToolTip"))
        '
        'lblKey1
        '
        resources.ApplyResources(Me.lblKey1, "lblKey1")
        Me.lblKey1.Name = "lblKey1"
        Me.ToolTip1.SetToolTip(Me.lblKey1, resources.GetString("lblKey1.ToolTip"))
        '
        'lblFix1
        '
        resources.ApplyResources(Me.lblFix1, "lblFix1")
        Me.lblFix1.Name = "lblFix1"
        Me.ToolTip1.SetToolTip(Me.lblFix1, resources.GetString("lblFix1.ToolTip"))
        '
        'rbNum1
        '
        resources.ApplyResources(Me.rbNum1, "rbNum1")
        Me.rbNum1.Checked = True
        Me.rbNum1.Name = "rbNum1"
        Me.rbNum1.TabStop = True
        Me.rbNum1.Tag = "area"
        Me.ToolTip1.SetToolTip(Me.rbNum1, resources.GetString("rbNum1.ToolTip"))
        Me.rbNum1.UseVisualStyleBackColor = True
        '
        'lblType1
        '
        resources.ApplyResources(Me.lblType1, "lblType1")
        Me.lblType1.Name = "lblType1"
        Me.ToolTip1.SetToolTip(Me.lblType1, resources.GetString("lblType1.ToolTip"))
        '
        'cbTxtType1
        '
        resources.ApplyResources(Me.cbTxtType1, "cbTxtType1")
        Me.cbTxtType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTxtType1.FormattingEnabled = True
        Me.cbTxtType1.Items.AddRange(New Object() {resources.GetString("cbTxtType1.Items"), resources.GetString("cbTxtType1.Items1"), resources.GetString("cbTxtType1.Items2")})
        Me.cbTxtType1.Name = "cbTxtType1"
        Me.ToolTip1.SetToolTip(Me.cbTxtType1, resources.GetString("cbTxtType1.ToolTip"))
        '
        'rbTxtLen1
        '
        resources.ApplyResources(Me.rbTxtLen1, "rbTxtLen1")
        Me.rbTxtLen1.Name = "rbTxtLen1"
        Me.ToolTip1.SetToolTip(Me.rbTxtLen1, resources.GetString("rbTxtLen1.ToolTip"))
        Me.rbTxtLen1.UseVisualStyleBackColor = True
        '
        'numFix1
        '
        resources.ApplyResources(Me.numFix1, "numFix1")
        Me.numFix1.MaxValue = 65535
        Me.numFix1.MinValue = 1
        Me.numFix1.Name = "numFix1"
        Me.ToolTip1.SetToolTip(Me.numFix1, resources.GetString("numFix1.ToolTip"))
        Me.numFix1.Value = 1
        '
        'cbNumType1
        '
        resources.ApplyResources(Me.cbNumType1, "cbNumType1")
        Me.cbNumType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNumType1.FormattingEnabled = True
        Me.cbNumType1.Items.AddRange(New Object() {resources.GetString("cbNumType1.Items"), resources.GetString("cbNumType1.Items1")})
        Me.cbNumType1.Name = "cbNumType1"
        Me.ToolTip1.SetToolTip(Me.cbNumType1, resources.GetString("cbNumType1.ToolTip"))
        '
        'rbBlank1
        '
        resources.ApplyResources(Me.rbBlank1, "rbBlank1")
        Me.rbBlank1.Name = "rbBlank1"
        Me.ToolTip1.SetToolTip(Me.rbBlank1, resources.GetString("rbBlank1.ToolTip"))
        Me.rbBlank1.UseVisualStyleBackColor = True
        '
        'numNo1
        '
        resources.ApplyResources(Me.numNo1, "numNo1")
        Me.numNo1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numNo1.Name = "numNo1"
        Me.ToolTip1.SetToolTip(Me.numNo1, resources.GetString("numNo1.ToolTip"))
        Me.numNo1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cbKey1
        '
        resources.ApplyResources(Me.cbKey1, "cbKey1")
        Me.cbKey1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKey1.FormattingEnabled = True
        Me.cbKey1.Items.AddRange(New Object() {resources.GetString("cbKey1.Items"), resources.GetString("cbKey1.Items1"), resources.GetString("cbKey1.Items2"), resources.GetString("cbKey1.Items3"), resources.GetString("cbKey1.Items4")})
        Me.cbKey1.Name = "cbKey1"
        Me.ToolTip1.SetToolTip(Me.cbKey1, resources.GetString("cbKey1.ToolTip"))
        '
        'txtKey1
        '
        resources.ApplyResources(Me.txtKey1, "txtKey1")
        Me.txtKey1.Name = "txtKey1"
        Me.ToolTip1.SetToolTip(Me.txtKey1, resources.GetString("txtKey1.ToolTip"))
        '
        'rbKey1
        '
        resources.ApplyResources(Me.rbKey1, "rbKey1")
        Me.rbKey1.Name = "rbKey1"
        Me.rbKey1.Tag = "assign"
        Me.ToolTip1.SetToolTip(Me.rbKey1, resources.GetString("rbKey1.ToolTip"))
        Me.rbKey1.UseVisualStyleBackColor = True
        '
        'rbKeyType1
        '
        resources.ApplyResources(Me.rbKeyType1, "rbKeyType1")
        Me.rbKeyType1.Name = "rbKeyType1"
        Me.rbKeyType1.Tag = "area"
        Me.ToolTip1.SetToolTip(Me.rbKeyType1, resources.GetString("rbKeyType1.ToolTip"))
        Me.rbKeyType1.UseVisualStyleBackColor = True
        '
        'btnCancel11
        '
        resources.ApplyResources(Me.btnCancel11, "btnCancel11")
        Me.btnCancel11.Name = "btnCancel11"
        Me.ToolTip1.SetToolTip(Me.btnCancel11, resources.GetString("btnCancel11.ToolTip"))
        Me.btnCancel11.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.cbReadOrder1)
        Me.GroupBox8.Controls.Add(Me.ckComment11)
        Me.GroupBox8.Controls.Add(Me.ckIgoreBlank11)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox8, resources.GetString("GroupBox8.ToolTip"))
        '
        'cbReadOrder1
        '
        resources.ApplyResources(Me.cbReadOrder1, "cbReadOrder1")
        Me.cbReadOrder1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbReadOrder1.FormattingEnabled = True
        Me.cbReadOrder1.Items.AddRange(New Object() {resources.GetString("cbReadOrder1.Items"), resources.GetString("cbReadOrder1.Items1")})
        Me.cbReadOrder1.Name = "cbReadOrder1"
        Me.ToolTip1.SetToolTip(Me.cbReadOrder1, resources.GetString("cbReadOrder1.ToolTip"))
        '
        'ckComment11
        '
        resources.ApplyResources(Me.ckComment11, "ckComment11")
        Me.ckComment11.Name = "ckComment11"
        Me.ToolTip1.SetToolTip(Me.ckComment11, resources.GetString("ckComment11.ToolTip"))
        Me.ckComment11.UseVisualStyleBackColor = True
        '
        'ckIgoreBlank11
        '
        resources.ApplyResources(Me.ckIgoreBlank11, "ckIgoreBlank11")
        Me.ckIgoreBlank11.Name = "ckIgoreBlank11"
        Me.ToolTip1.SetToolTip(Me.ckIgoreBlank11, resources.GetString("ckIgoreBlank11.ToolTip"))
        Me.ckIgoreBlank11.UseVisualStyleBackColor = True
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.Panel3)
        Me.TabPage2.Name = "TabPage2"
        Me.ToolTip1.SetToolTip(Me.TabPage2, resources.GetString("TabPage2.ToolTip"))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.GroupBox5)
        Me.Panel3.Controls.Add(Me.tbRngArea2)
        Me.Panel3.Controls.Add(Me.btnCancel2)
        Me.Panel3.Controls.Add(Me.btnOK2)
        Me.Panel3.Controls.Add(Me.GroupBox2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.ckComment2)
        Me.GroupBox5.Controls.Add(Me.ckIgoreBlank2)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox5, resources.GetString("GroupBox5.ToolTip"))
        '
        'ckComment2
        '
        resources.ApplyResources(Me.ckComment2, "ckComment2")
        Me.ckComment2.Name = "ckComment2"
        Me.ToolTip1.SetToolTip(Me.ckComment2, resources.GetString("ckComment2.ToolTip"))
        Me.ckComment2.UseVisualStyleBackColor = True
        '
        'ckIgoreBlank2
        '
        resources.ApplyResources(Me.ckIgoreBlank2, "ckIgoreBlank2")
        Me.ckIgoreBlank2.Name = "ckIgoreBlank2"
        Me.ToolTip1.SetToolTip(Me.ckIgoreBlank2, resources.GetString("ckIgoreBlank2.ToolTip"))
        Me.ckIgoreBlank2.UseVisualStyleBackColor = True
        '
        'tbRngArea2
        '
        resources.ApplyResources(Me.tbRngArea2, "tbRngArea2")
        Me.tbRngArea2.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.tbRngArea2.AllowOneCell = False
        Me.tbRngArea2.Name = "tbRngArea2"
        Me.tbRngArea2.Prompt = "网址"
        Me.tbRngArea2.Title = "标题"
        Me.ToolTip1.SetToolTip(Me.tbRngArea2, resources.GetString("tbRngArea2.ToolTip"))
        '
        'btnCancel2
        '
        resources.ApplyResources(Me.btnCancel2, "btnCancel2")
        Me.btnCancel2.Name = "btnCancel2"
        Me.ToolTip1.SetToolTip(Me.btnCancel2, resources.GetString("btnCancel2.ToolTip"))
        Me.btnCancel2.UseVisualStyleBackColor = True
        '
        'btnOK2
        '
        resources.ApplyResources(Me.btnOK2, "btnOK2")
        Me.btnOK2.Name = "btnOK2"
        Me.ToolTip1.SetToolTip(Me.btnOK2, resources.GetString("btnOK2.ToolTip"))
        Me.btnOK2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.rbColRow2)
        Me.GroupBox2.Controls.Add(Me.rbRowCol2)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        '
        'rbColRow2
        '
        resources.ApplyResources(Me.rbColRow2, "rbColRow2")
        Me.rbColRow2.Name = "rbColRow2"
        Me.ToolTip1.SetToolTip(Me.rbColRow2, resources.GetString("rbColRow2.ToolTip"))
        Me.rbColRow2.UseVisualStyleBackColor = True
        '
        'rbRowCol2
        '
        resources.ApplyResources(Me.rbRowCol2, "rbRowCol2")
        Me.rbRowCol2.Checked = True
        Me.rbRowCol2.Name = "rbRowCol2"
        Me.rbRowCol2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbRowCol2, resources.GetString("rbRowCol2.ToolTip"))
        Me.rbRowCol2.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.Panel4)
        Me.TabPage3.Name = "TabPage3"
        Me.ToolTip1.SetToolTip(Me.TabPage3, resources.GetString("TabPage3.ToolTip"))
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Controls.Add(Me.GroupBox6)
        Me.Panel4.Controls.Add(Me.tbRngArea3)
        Me.Panel4.Controls.Add(Me.btnCancel3)
        Me.Panel4.Controls.Add(Me.btnOK3)
        Me.Panel4.Controls.Add(Me.GroupBox3)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Name = "Panel4"
        Me.ToolTip1.SetToolTip(Me.Panel4, resources.GetString("Panel4.ToolTip"))
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.ckComment3)
        Me.GroupBox6.Controls.Add(Me.ckIgoreBlank3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox6, resources.GetString("GroupBox6.ToolTip"))
        '
        'ckComment3
        '
        resources.ApplyResources(Me.ckComment3, "ckComment3")
        Me.ckComment3.Name = "ckComment3"
        Me.ToolTip1.SetToolTip(Me.ckComment3, resources.GetString("ckComment3.ToolTip"))
        Me.ckComment3.UseVisualStyleBackColor = True
        '
        'ckIgoreBlank3
        '
        resources.ApplyResources(Me.ckIgoreBlank3, "ckIgoreBlank3")
        Me.ckIgoreBlank3.Name = "ckIgoreBlank3"
        Me.ToolTip1.SetToolTip(Me.ckIgoreBlank3, resources.GetString("ckIgoreBlank3.ToolTip"))
        Me.ckIgoreBlank3.UseVisualStyleBackColor = True
        '
        'tbRngArea3
        '
        resources.ApplyResources(Me.tbRngArea3, "tbRngArea3")
        Me.tbRngArea3.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.tbRngArea3.AllowOneCell = False
        Me.tbRngArea3.Name = "tbRngArea3"
        Me.tbRngArea3.Prompt = "网址"
        Me.tbRngArea3.Title = "标题"
        Me.ToolTip1.SetToolTip(Me.tbRngArea3, resources.GetString("tbRngArea3.ToolTip"))
        '
        'btnCancel3
        '
        resources.ApplyResources(Me.btnCancel3, "btnCancel3")
        Me.btnCancel3.Name = "btnCancel3"
        Me.ToolTip1.SetToolTip(Me.btnCancel3, resources.GetString("btnCancel3.ToolTip"))
        Me.btnCancel3.UseVisualStyleBackColor = True
        '
        'btnOK3
        '
        resources.ApplyResources(Me.btnOK3, "btnOK3")
        Me.btnOK3.Name = "btnOK3"
        Me.ToolTip1.SetToolTip(Me.btnOK3, resources.GetString("btnOK3.ToolTip"))
        Me.btnOK3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.rbColRow3)
        Me.GroupBox3.Controls.Add(Me.rbRowCol3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        '
        'rbColRow3
        '
        resources.ApplyResources(Me.rbColRow3, "rbColRow3")
        Me.rbColRow3.Name = "rbColRow3"
        Me.ToolTip1.SetToolTip(Me.rbColRow3, resources.GetString("rbColRow3.ToolTip"))
        Me.rbColRow3.UseVisualStyleBackColor = True
        '
        'rbRowCol3
        '
        resources.ApplyResources(Me.rbRowCol3, "rbRowCol3")
        Me.rbRowCol3.Checked = True
        Me.rbRowCol3.Name = "rbRowCol3"
        Me.rbRowCol3.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbRowCol3, resources.GetString("rbRowCol3.ToolTip"))
        Me.rbRowCol3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.Panel2.Controls.Add(Me.HelpButtonB1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'HelpButtonB1
        '
        resources.ApplyResources(Me.HelpButtonB1, "HelpButtonB1")
        Me.HelpButtonB1.BackColor = System.Drawing.Color.White
        Me.HelpButtonB1.ButtonText = "帮助"
        Me.HelpButtonB1.ItemApplyWorkSheetsVisible = False
        Me.HelpButtonB1.ItemCloseAllFormVisible = True
        Me.HelpButtonB1.ItemHeightFactor = 1.5R
        Me.HelpButtonB1.ItemHelpVisible = True
        Me.HelpButtonB1.ItemSaveUserInfoVisible = False
        Me.HelpButtonB1.ItemScoreVisible = False
        Me.HelpButtonB1.ItemUseFormulaVisible = False
        Me.HelpButtonB1.Name = "HelpButtonB1"
        Me.ToolTip1.SetToolTip(Me.HelpButtonB1, resources.GetString("HelpButtonB1.ToolTip"))
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.Resources.范围
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'AreaTS_Form
        '
        Me.AcceptButton = Me.btnOK1
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "AreaTS_Form"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.numNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.g2.ResumeLayout(False)
        Me.g2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.numNo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
