Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AdvDirectory_Form
    Inherits VelnoMex.Component.MyForm

    'Windows 窗体设计器所必需的
    'This method is required by the Windows Form Designer
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvDirectory_Form))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng
        Me.TBoxSheetName = New System.Windows.Forms.TextBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.ckMemo = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.GoupBox2 = New System.Windows.Forms.GroupBox
        Me.SheetsSelectCur1 = New VelnoMex.Component.SheetsInOneWbSelect
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.CtlNum6 = New VelnoMex.Component.CtlNum
        Me.Textbox_rng6 = New VelnoMex.Component.Textbox_rng
        Me.Label21 = New System.Windows.Forms.Label
        Me.PictureInfo8 = New VelnoMex.Component.PictureInfo
        Me.Label20 = New System.Windows.Forms.Label
        Me.cbDelInvaild = New System.Windows.Forms.CheckBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.targetText = New VelnoMex.Component.Textbox_rng
        Me.CtlNum1 = New VelnoMex.Component.CtlNum
        Me.Label15 = New System.Windows.Forms.Label
        Me.PictureInfo5 = New VelnoMex.Component.PictureInfo
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.sourceText = New VelnoMex.Component.Textbox_rng
        Me.CtlNum11 = New VelnoMex.Component.CtlNum
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Textbox_rng5 = New VelnoMex.Component.Textbox_rng
        Me.PictureInfo9 = New VelnoMex.Component.PictureInfo
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.PictureInfo7 = New VelnoMex.Component.PictureInfo
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.TextBox_SheetsNew1 = New VelnoMex.Component.TextBox_Sheets
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.rdbtnRow = New System.Windows.Forms.RadioButton
        Me.rdbtnCol = New System.Windows.Forms.RadioButton
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Textbox_rng3 = New VelnoMex.Component.Textbox_rng
        Me.CtlNum3 = New VelnoMex.Component.CtlNum
        Me.Label11 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Textbox_rng2 = New VelnoMex.Component.Textbox_rng
        Me.CtlNum2 = New VelnoMex.Component.CtlNum
        Me.Label16 = New System.Windows.Forms.Label
        Me.PictureInfo6 = New VelnoMex.Component.PictureInfo
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CtlNum4 = New VelnoMex.Component.CtlNum
        Me.Textbox_rng4 = New VelnoMex.Component.Textbox_rng
        Me.Label14 = New System.Windows.Forms.Label
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.CtlNum5 = New VelnoMex.Component.CtlNum
        Me.cbInsert = New System.Windows.Forms.CheckBox
        Me.PanelInsert = New System.Windows.Forms.Panel
        Me.Label12 = New System.Windows.Forms.Label
        Me.cbBtnStyle = New System.Windows.Forms.ComboBox
        Me.rbNewrow = New System.Windows.Forms.RadioButton
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo
        Me.Label8 = New System.Windows.Forms.Label
        Me.TbShowString = New System.Windows.Forms.TextBox
        Me.rbCell = New System.Windows.Forms.RadioButton
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.PanelDelete = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbInputText = New System.Windows.Forms.CheckBox
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbDeleteRow = New System.Windows.Forms.CheckBox
        Me.cbDelete = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GoupBox2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        CType(Me.PictureInfo8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.PictureInfo9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox12.SuspendLayout()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.PanelInsert.SuspendLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.PanelDelete.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox1.Controls.Add(Me.TBoxSheetName)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng1.AllowOneCell = False
        resources.ApplyResources(Me.Textbox_rng1, "Textbox_rng1")
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Prompt = resources.GetString("Textbox_rng1.Prompt")
        Me.Textbox_rng1.Title = resources.GetString("Textbox_rng1.Title")
        '
        'TBoxSheetName
        '
        resources.ApplyResources(Me.TBoxSheetName, "TBoxSheetName")
        Me.TBoxSheetName.Name = "TBoxSheetName"
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'txtMemo
        '
        resources.ApplyResources(Me.txtMemo, "txtMemo")
        Me.txtMemo.Name = "txtMemo"
        '
        'ckMemo
        '
        resources.ApplyResources(Me.ckMemo, "ckMemo")
        Me.ckMemo.Checked = True
        Me.ckMemo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckMemo.Name = "ckMemo"
        Me.ckMemo.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox14)
        Me.TabPage1.Controls.Add(Me.GoupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Button1)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.Label23)
        Me.GroupBox14.Controls.Add(Me.ckMemo)
        Me.GroupBox14.Controls.Add(Me.txtMemo)
        Me.GroupBox14.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'GoupBox2
        '
        Me.GoupBox2.Controls.Add(Me.SheetsSelectCur1)
        resources.ApplyResources(Me.GoupBox2, "GoupBox2")
        Me.GoupBox2.Name = "GoupBox2"
        Me.GoupBox2.TabStop = False
        '
        'SheetsSelectCur1
        '
        resources.ApplyResources(Me.SheetsSelectCur1, "SheetsSelectCur1")
        Me.SheetsSelectCur1.Name = "SheetsSelectCur1"
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.GroupBox13)
        Me.TabPage6.Controls.Add(Me.Button12)
        Me.TabPage6.Controls.Add(Me.Button11)
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.CtlNum6)
        Me.GroupBox13.Controls.Add(Me.Textbox_rng6)
        Me.GroupBox13.Controls.Add(Me.Label21)
        Me.GroupBox13.Controls.Add(Me.PictureInfo8)
        Me.GroupBox13.Controls.Add(Me.Label20)
        Me.GroupBox13.Controls.Add(Me.cbDelInvaild)
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'CtlNum6
        '
        Me.CtlNum6.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum6.IsOptional = False
        resources.ApplyResources(Me.CtlNum6, "CtlNum6")
        Me.CtlNum6.Name = "CtlNum6"
        '
        'Textbox_rng6
        '
        Me.Textbox_rng6.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng6.AllowOneCell = False
        resources.ApplyResources(Me.Textbox_rng6, "Textbox_rng6")
        Me.Textbox_rng6.Name = "Textbox_rng6"
        Me.Textbox_rng6.Prompt = resources.GetString("Textbox_rng6.Prompt")
        Me.Textbox_rng6.Title = resources.GetString("Textbox_rng6.Title")
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.ForeColor = System.Drawing.Color.Green
        Me.Label21.Name = "Label21"
        '
        'PictureInfo8
        '
        resources.ApplyResources(Me.PictureInfo8, "PictureInfo8")
        Me.PictureInfo8.Name = "PictureInfo8"
        Me.PictureInfo8.TabStop = False
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'cbDelInvaild
        '
        resources.ApplyResources(Me.cbDelInvaild, "cbDelInvaild")
        Me.cbDelInvaild.Checked = True
        Me.cbDelInvaild.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDelInvaild.Name = "cbDelInvaild"
        Me.cbDelInvaild.UseVisualStyleBackColor = True
        '
        'Button12
        '
        resources.ApplyResources(Me.Button12, "Button12")
        Me.Button12.Name = "Button12"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        resources.ApplyResources(Me.Button11, "Button11")
        Me.Button11.Name = "Button11"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.targetText)
        Me.GroupBox2.Controls.Add(Me.CtlNum1)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.PictureInfo5)
        Me.GroupBox2.Controls.Add(Me.Label9)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'targetText
        '
        Me.targetText.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.targetText.AllowOneCell = False
        resources.ApplyResources(Me.targetText, "targetText")
        Me.targetText.Name = "targetText"
        Me.targetText.Prompt = resources.GetString("targetText.Prompt")
        Me.targetText.Title = resources.GetString("targetText.Title")
        '
        'CtlNum1
        '
        Me.CtlNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum1.IsOptional = False
        resources.ApplyResources(Me.CtlNum1, "CtlNum1")
        Me.CtlNum1.Name = "CtlNum1"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.Green
        Me.Label15.Name = "Label15"
        '
        'PictureInfo5
        '
        resources.ApplyResources(Me.PictureInfo5, "PictureInfo5")
        Me.PictureInfo5.Name = "PictureInfo5"
        Me.PictureInfo5.TabStop = False
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.sourceText)
        Me.GroupBox3.Controls.Add(Me.CtlNum11)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.PictureInfo2)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'sourceText
        '
        Me.sourceText.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.sourceText.AllowOneCell = False
        resources.ApplyResources(Me.sourceText, "sourceText")
        Me.sourceText.Name = "sourceText"
        Me.sourceText.Prompt = resources.GetString("sourceText.Prompt")
        Me.sourceText.Title = resources.GetString("sourceText.Title")
        '
        'CtlNum11
        '
        Me.CtlNum11.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum11.IsOptional = False
        resources.ApplyResources(Me.CtlNum11, "CtlNum11")
        Me.CtlNum11.Name = "CtlNum11"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Green
        Me.Label6.Name = "Label6"
        '
        'PictureInfo2
        '
        resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.TabStop = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.Button9)
        Me.TabPage5.Controls.Add(Me.Button10)
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Controls.Add(Me.GroupBox11)
        Me.TabPage5.Controls.Add(Me.GroupBox12)
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'Button9
        '
        resources.ApplyResources(Me.Button9, "Button9")
        Me.Button9.Name = "Button9"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        resources.ApplyResources(Me.Button10, "Button10")
        Me.Button10.Name = "Button10"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.RadioButton3)
        Me.GroupBox7.Controls.Add(Me.RadioButton4)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'RadioButton3
        '
        resources.ApplyResources(Me.RadioButton3, "RadioButton3")
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        resources.ApplyResources(Me.RadioButton4, "RadioButton4")
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Textbox_rng5)
        Me.GroupBox11.Controls.Add(Me.PictureInfo9)
        Me.GroupBox11.Controls.Add(Me.Label22)
        Me.GroupBox11.Controls.Add(Me.Label17)
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'Textbox_rng5
        '
        Me.Textbox_rng5.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng5.AllowOneCell = False
        resources.ApplyResources(Me.Textbox_rng5, "Textbox_rng5")
        Me.Textbox_rng5.Name = "Textbox_rng5"
        Me.Textbox_rng5.Prompt = resources.GetString("Textbox_rng5.Prompt")
        Me.Textbox_rng5.Title = resources.GetString("Textbox_rng5.Title")
        '
        'PictureInfo9
        '
        resources.ApplyResources(Me.PictureInfo9, "PictureInfo9")
        Me.PictureInfo9.Name = "PictureInfo9"
        Me.PictureInfo9.TabStop = False
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.ForeColor = System.Drawing.Color.Green
        Me.Label22.Name = "Label22"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.PictureInfo7)
        Me.GroupBox12.Controls.Add(Me.Label19)
        Me.GroupBox12.Controls.Add(Me.Label18)
        Me.GroupBox12.Controls.Add(Me.TextBox_SheetsNew1)
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'PictureInfo7
        '
        resources.ApplyResources(Me.PictureInfo7, "PictureInfo7")
        Me.PictureInfo7.Name = "PictureInfo7"
        Me.PictureInfo7.TabStop = False
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.ForeColor = System.Drawing.Color.Green
        Me.Label19.Name = "Label19"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'TextBox_SheetsNew1
        '
        resources.ApplyResources(Me.TextBox_SheetsNew1, "TextBox_SheetsNew1")
        Me.TextBox_SheetsNew1.Name = "TextBox_SheetsNew1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.Button8)
        Me.TabPage3.Controls.Add(Me.Button7)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Controls.Add(Me.GroupBox5)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.rdbtnRow)
        Me.GroupBox8.Controls.Add(Me.rdbtnCol)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'rdbtnRow
        '
        resources.ApplyResources(Me.rdbtnRow, "rdbtnRow")
        Me.rdbtnRow.Checked = True
        Me.rdbtnRow.Name = "rdbtnRow"
        Me.rdbtnRow.TabStop = True
        Me.rdbtnRow.UseVisualStyleBackColor = True
        '
        'rdbtnCol
        '
        resources.ApplyResources(Me.rdbtnCol, "rdbtnCol")
        Me.rdbtnCol.Name = "rdbtnCol"
        Me.rdbtnCol.UseVisualStyleBackColor = True
        '
        'Button8
        '
        resources.ApplyResources(Me.Button8, "Button8")
        Me.Button8.Name = "Button8"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Textbox_rng3)
        Me.GroupBox6.Controls.Add(Me.CtlNum3)
        Me.GroupBox6.Controls.Add(Me.Label11)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'Textbox_rng3
        '
        Me.Textbox_rng3.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng3.AllowOneCell = False
        resources.ApplyResources(Me.Textbox_rng3, "Textbox_rng3")
        Me.Textbox_rng3.Name = "Textbox_rng3"
        Me.Textbox_rng3.Prompt = resources.GetString("Textbox_rng3.Prompt")
        Me.Textbox_rng3.Title = resources.GetString("Textbox_rng3.Title")
        '
        'CtlNum3
        '
        Me.CtlNum3.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum3.IsOptional = False
        resources.ApplyResources(Me.CtlNum3, "CtlNum3")
        Me.CtlNum3.Name = "CtlNum3"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Textbox_rng2)
        Me.GroupBox5.Controls.Add(Me.CtlNum2)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.PictureInfo6)
        Me.GroupBox5.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Textbox_rng2
        '
        Me.Textbox_rng2.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng2.AllowOneCell = False
        resources.ApplyResources(Me.Textbox_rng2, "Textbox_rng2")
        Me.Textbox_rng2.Name = "Textbox_rng2"
        Me.Textbox_rng2.Prompt = resources.GetString("Textbox_rng2.Prompt")
        Me.Textbox_rng2.Title = resources.GetString("Textbox_rng2.Title")
        '
        'CtlNum2
        '
        Me.CtlNum2.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum2.IsOptional = False
        resources.ApplyResources(Me.CtlNum2, "CtlNum2")
        Me.CtlNum2.Name = "CtlNum2"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.ForeColor = System.Drawing.Color.Green
        Me.Label16.Name = "Label16"
        '
        'PictureInfo6
        '
        resources.ApplyResources(Me.PictureInfo6, "PictureInfo6")
        Me.PictureInfo6.Name = "PictureInfo6"
        Me.PictureInfo6.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Controls.Add(Me.GroupBox9)
        Me.TabPage4.Controls.Add(Me.GroupBox10)
        Me.TabPage4.Controls.Add(Me.Button6)
        Me.TabPage4.Controls.Add(Me.Button5)
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CtlNum4)
        Me.GroupBox4.Controls.Add(Me.Textbox_rng4)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.PictureInfo3)
        Me.GroupBox4.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'CtlNum4
        '
        Me.CtlNum4.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum4.IsOptional = False
        resources.ApplyResources(Me.CtlNum4, "CtlNum4")
        Me.CtlNum4.Name = "CtlNum4"
        '
        'Textbox_rng4
        '
        Me.Textbox_rng4.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng4.AllowOneCell = False
        resources.ApplyResources(Me.Textbox_rng4, "Textbox_rng4")
        Me.Textbox_rng4.Name = "Textbox_rng4"
        Me.Textbox_rng4.Prompt = resources.GetString("Textbox_rng4.Prompt")
        Me.Textbox_rng4.Title = resources.GetString("Textbox_rng4.Title")
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label14.Name = "Label14"
        '
        'PictureInfo3
        '
        resources.ApplyResources(Me.PictureInfo3, "PictureInfo3")
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.CtlNum5)
        Me.GroupBox9.Controls.Add(Me.cbInsert)
        Me.GroupBox9.Controls.Add(Me.PanelInsert)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'CtlNum5
        '
        Me.CtlNum5.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum5.IsOptional = False
        resources.ApplyResources(Me.CtlNum5, "CtlNum5")
        Me.CtlNum5.Name = "CtlNum5"
        '
        'cbInsert
        '
        resources.ApplyResources(Me.cbInsert, "cbInsert")
        Me.cbInsert.Checked = True
        Me.cbInsert.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbInsert.Name = "cbInsert"
        Me.cbInsert.UseVisualStyleBackColor = True
        '
        'PanelInsert
        '
        Me.PanelInsert.Controls.Add(Me.Label12)
        Me.PanelInsert.Controls.Add(Me.cbBtnStyle)
        Me.PanelInsert.Controls.Add(Me.rbNewrow)
        Me.PanelInsert.Controls.Add(Me.TextBox2)
        Me.PanelInsert.Controls.Add(Me.Label5)
        Me.PanelInsert.Controls.Add(Me.Label7)
        Me.PanelInsert.Controls.Add(Me.PictureInfo4)
        Me.PanelInsert.Controls.Add(Me.Label8)
        Me.PanelInsert.Controls.Add(Me.TbShowString)
        Me.PanelInsert.Controls.Add(Me.rbCell)
        resources.ApplyResources(Me.PanelInsert, "PanelInsert")
        Me.PanelInsert.Name = "PanelInsert"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'cbBtnStyle
        '
        Me.cbBtnStyle.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cbBtnStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbBtnStyle.FormattingEnabled = True
        Me.cbBtnStyle.Items.AddRange(New Object() {resources.GetString("cbBtnStyle.Items"), resources.GetString("cbBtnStyle.Items1"), resources.GetString("cbBtnStyle.Items2"), resources.GetString("cbBtnStyle.Items3"), resources.GetString("cbBtnStyle.Items4"), resources.GetString("cbBtnStyle.Items5"), resources.GetString("cbBtnStyle.Items6")})
        resources.ApplyResources(Me.cbBtnStyle, "cbBtnStyle")
        Me.cbBtnStyle.Name = "cbBtnStyle"
        '
        'rbNewrow
        '
        resources.ApplyResources(Me.rbNewrow, "rbNewrow")
        Me.rbNewrow.Name = "rbNewrow"
        Me.rbNewrow.TabStop = True
        Me.rbNewrow.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        resources.ApplyResources(Me.TextBox2, "TextBox2")
        Me.TextBox2.Name = "TextBox2"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label5.Name = "Label5"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'PictureInfo4
        '
        resources.ApplyResources(Me.PictureInfo4, "PictureInfo4")
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.TabStop = False
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TbShowString
        '
        resources.ApplyResources(Me.TbShowString, "TbShowString")
        Me.TbShowString.Name = "TbShowString"
        '
        'rbCell
        '
        resources.ApplyResources(Me.rbCell, "rbCell")
        Me.rbCell.Checked = True
        Me.rbCell.Name = "rbCell"
        Me.rbCell.TabStop = True
        Me.rbCell.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.PanelDelete)
        Me.GroupBox10.Controls.Add(Me.cbDelete)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'PanelDelete
        '
        Me.PanelDelete.Controls.Add(Me.Label1)
        Me.PanelDelete.Controls.Add(Me.cbInputText)
        Me.PanelDelete.Controls.Add(Me.PictureInfo1)
        Me.PanelDelete.Controls.Add(Me.TextBox1)
        Me.PanelDelete.Controls.Add(Me.Label3)
        Me.PanelDelete.Controls.Add(Me.cbDeleteRow)
        resources.ApplyResources(Me.PanelDelete, "PanelDelete")
        Me.PanelDelete.Name = "PanelDelete"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label1.Name = "Label1"
        '
        'cbInputText
        '
        resources.ApplyResources(Me.cbInputText, "cbInputText")
        Me.cbInputText.Checked = True
        Me.cbInputText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbInputText.Name = "cbInputText"
        Me.cbInputText.UseVisualStyleBackColor = True
        '
        'PictureInfo1
        '
        resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.TabStop = False
        '
        'TextBox1
        '
        resources.ApplyResources(Me.TextBox1, "TextBox1")
        Me.TextBox1.Name = "TextBox1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cbDeleteRow
        '
        resources.ApplyResources(Me.cbDeleteRow, "cbDeleteRow")
        Me.cbDeleteRow.Checked = True
        Me.cbDeleteRow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbDeleteRow.Name = "cbDeleteRow"
        Me.cbDeleteRow.UseVisualStyleBackColor = True
        '
        'cbDelete
        '
        resources.ApplyResources(Me.cbDelete, "cbDelete")
        Me.cbDelete.Name = "cbDelete"
        Me.cbDelete.UseVisualStyleBackColor = True
        '
        'Button6
        '
        resources.ApplyResources(Me.Button6, "Button6")
        Me.Button6.Name = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox15.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.My.Resources.Resources.img0498_
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.Name = "Label24"
        '
        'AdvDirectory_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.GroupBox15)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "AdvDirectory_Form"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GoupBox2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.PictureInfo8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.PictureInfo9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.PanelInsert.ResumeLayout(False)
        Me.PanelInsert.PerformLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.PanelDelete.ResumeLayout(False)
        Me.PanelDelete.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
