Imports VelnoMex.Component

Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MatchCols_Form
    Inherits Component.MyForm
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MatchCols_Form))
		Me.tabMultiFind = New System.Windows.Forms.TabControl()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.ckF1 = New System.Windows.Forms.CheckBox()
		Me.GroupBox2 = New System.Windows.Forms.GroupBox()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
		Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
		Me.PictureInfo5 = New VelnoMex.Component.PictureInfo()
		Me.PictureInfo6 = New VelnoMex.Component.PictureInfo()
		Me.CtlNum11 = New VelnoMex.Component.CtlNum()
		Me.CtlNum12 = New VelnoMex.Component.CtlNum()
		Me.CtlNum13 = New VelnoMex.Component.CtlNum()
		Me.CtlNum14 = New VelnoMex.Component.CtlNum()
		Me.Label12 = New System.Windows.Forms.Label()
		Me.txtDataRng = New VelnoMex.Component.Textbox_rng()
		Me.Label10 = New System.Windows.Forms.Label()
		Me.Label9 = New System.Windows.Forms.Label()
		Me.Label7 = New System.Windows.Forms.Label()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.txtRltRng = New VelnoMex.Component.Textbox_rng()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtCondSourceRng = New VelnoMex.Component.Textbox_rng()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.txtCondRng = New VelnoMex.Component.Textbox_rng()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.btnOk = New System.Windows.Forms.Button()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.GroupBox4 = New System.Windows.Forms.GroupBox()
		Me.HelpButtonB1 = New VelnoMex.Component.HelpButtonB()
		Me.PictureBox3 = New System.Windows.Forms.PictureBox()
		Me.TabPage4 = New System.Windows.Forms.TabPage()
		Me.ckF2 = New System.Windows.Forms.CheckBox()
		Me.GroupBox5 = New System.Windows.Forms.GroupBox()
		Me.PictureBox1 = New System.Windows.Forms.PictureBox()
		Me.GroupBox7 = New System.Windows.Forms.GroupBox()
		Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
		Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
		Me.CtlNum4 = New VelnoMex.Component.CtlNum()
		Me.CtlNum3 = New VelnoMex.Component.CtlNum()
		Me.lvConds = New System.Windows.Forms.ListView()
		Me.GroupBox8 = New System.Windows.Forms.GroupBox()
		Me.CtlNum2 = New VelnoMex.Component.CtlNum()
		Me.CtlNum1 = New VelnoMex.Component.CtlNum()
		Me.txtCondRng1 = New VelnoMex.Component.Textbox_rng()
		Me.BtnAddConditon = New System.Windows.Forms.Button()
		Me.Label36 = New System.Windows.Forms.Label()
		Me.txtCondSourceRng1 = New VelnoMex.Component.Textbox_rng()
		Me.Label37 = New System.Windows.Forms.Label()
		Me.Label21 = New System.Windows.Forms.Label()
		Me.txtDataRng1 = New VelnoMex.Component.Textbox_rng()
		Me.Label33 = New System.Windows.Forms.Label()
		Me.Label35 = New System.Windows.Forms.Label()
		Me.txtRltRng1 = New VelnoMex.Component.Textbox_rng()
		Me.Label40 = New System.Windows.Forms.Label()
		Me.Label42 = New System.Windows.Forms.Label()
		Me.btnOk1 = New System.Windows.Forms.Button()
		Me.btnClose1 = New System.Windows.Forms.Button()
		Me.TabPage2 = New System.Windows.Forms.TabPage()
		Me.ckF3 = New System.Windows.Forms.CheckBox()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.CtlNum6 = New VelnoMex.Component.CtlNum()
		Me.CtlNum5 = New VelnoMex.Component.CtlNum()
		Me.CtlNum7 = New VelnoMex.Component.CtlNum()
		Me.CtlNum8 = New VelnoMex.Component.CtlNum()
		Me.CtlNum9 = New VelnoMex.Component.CtlNum()
		Me.CtlNum10 = New VelnoMex.Component.CtlNum()
		Me.Label27 = New System.Windows.Forms.Label()
		Me.Label28 = New System.Windows.Forms.Label()
		Me.Label29 = New System.Windows.Forms.Label()
		Me.Label30 = New System.Windows.Forms.Label()
		Me.tbRngRowCondArea = New VelnoMex.Component.Textbox_rng()
		Me.Label31 = New System.Windows.Forms.Label()
		Me.tbRngRowCond = New VelnoMex.Component.Textbox_rng()
		Me.Label32 = New System.Windows.Forms.Label()
		Me.Label13 = New System.Windows.Forms.Label()
		Me.Label14 = New System.Windows.Forms.Label()
		Me.tbRngDataArea = New VelnoMex.Component.Textbox_rng()
		Me.Label15 = New System.Windows.Forms.Label()
		Me.Label16 = New System.Windows.Forms.Label()
		Me.Label17 = New System.Windows.Forms.Label()
		Me.Label18 = New System.Windows.Forms.Label()
		Me.Label19 = New System.Windows.Forms.Label()
		Me.Label22 = New System.Windows.Forms.Label()
		Me.Label23 = New System.Windows.Forms.Label()
		Me.tbRngRltArea = New VelnoMex.Component.Textbox_rng()
		Me.Label24 = New System.Windows.Forms.Label()
		Me.tbRngColCondArea = New VelnoMex.Component.Textbox_rng()
		Me.Label25 = New System.Windows.Forms.Label()
		Me.tbRngColCond = New VelnoMex.Component.Textbox_rng()
		Me.Label26 = New System.Windows.Forms.Label()
		Me.GroupBox6 = New System.Windows.Forms.GroupBox()
		Me.PictureBox2 = New System.Windows.Forms.PictureBox()
		Me.btnClose2 = New System.Windows.Forms.Button()
		Me.btnOk2 = New System.Windows.Forms.Button()
		Me.ConMenuStripConds = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.delMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tabMultiFind.SuspendLayout
		Me.TabPage1.SuspendLayout
		Me.GroupBox2.SuspendLayout
		CType(Me.PictureInfo4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.PictureInfo3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.PictureInfo5,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.PictureInfo6,System.ComponentModel.ISupportInitialize).BeginInit
		Me.GroupBox4.SuspendLayout
		CType(Me.PictureBox3,System.ComponentModel.ISupportInitialize).BeginInit
		Me.TabPage4.SuspendLayout
		Me.GroupBox5.SuspendLayout
		CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).BeginInit
		Me.GroupBox7.SuspendLayout
		CType(Me.PictureInfo2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.PictureInfo1,System.ComponentModel.ISupportInitialize).BeginInit
		Me.GroupBox8.SuspendLayout
		Me.TabPage2.SuspendLayout
		Me.GroupBox1.SuspendLayout
		Me.GroupBox6.SuspendLayout
		CType(Me.PictureBox2,System.ComponentModel.ISupportInitialize).BeginInit
		Me.ConMenuStripConds.SuspendLayout
		Me.SuspendLayout
		'
		'tabMultiFind
		'
		resources.ApplyResources(Me.tabMultiFind, "tabMultiFind")
		Me.tabMultiFind.Controls.Add(Me.TabPage1)
		Me.tabMultiFind.Controls.Add(Me.TabPage4)
		Me.tabMultiFind.Controls.Add(Me.TabPage2)
		Me.tabMultiFind.Name = "tabMultiFind"
		Me.tabMultiFind.SelectedIndex = 0
		Me.ToolTip1.SetToolTip(Me.tabMultiFind, resources.GetString("tabMultiFind.ToolTip"))
		'
		'TabPage1
		'
		resources.ApplyResources(Me.TabPage1, "TabPage1")
		Me.TabPage1.Controls.Add(Me.ckF1)
		Me.TabPage1.Controls.Add(Me.GroupBox2)
		Me.TabPage1.Controls.Add(Me.btnOk)
		Me.TabPage1.Controls.Add(Me.btnClose)
		Me.TabPage1.Controls.Add(Me.GroupBox4)
		Me.TabPage1.Name = "TabPage1"
		Me.ToolTip1.SetToolTip(Me.TabPage1, resources.GetString("TabPage1.ToolTip"))
		Me.TabPage1.UseVisualStyleBackColor = true
		'
		'ckF1
		'
		resources.ApplyResources(Me.ckF1, "ckF1")
		Me.ckF1.Checked = true
		Me.ckF1.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ckF1.Name = "ckF1"
		Me.ToolTip1.SetToolTip(Me.ckF1, resources.GetString("ckF1.ToolTip"))
		Me.ckF1.UseVisualStyleBackColor = true
		'
		'GroupBox2
		'
		resources.ApplyResources(Me.GroupBox2, "GroupBox2")
		Me.GroupBox2.Controls.Add(Me.Label5)
		Me.GroupBox2.Controls.Add(Me.PictureInfo4)
		Me.GroupBox2.Controls.Add(Me.PictureInfo3)
		Me.GroupBox2.Controls.Add(Me.PictureInfo5)
		Me.GroupBox2.Controls.Add(Me.PictureInfo6)
		Me.GroupBox2.Controls.Add(Me.CtlNum11)
		Me.GroupBox2.Controls.Add(Me.CtlNum12)
		Me.GroupBox2.Controls.Add(Me.CtlNum13)
		Me.GroupBox2.Controls.Add(Me.CtlNum14)
		Me.GroupBox2.Controls.Add(Me.Label12)
		Me.GroupBox2.Controls.Add(Me.txtDataRng)
		Me.GroupBox2.Controls.Add(Me.Label10)
		Me.GroupBox2.Controls.Add(Me.Label9)
		Me.GroupBox2.Controls.Add(Me.Label7)
		Me.GroupBox2.Controls.Add(Me.Label4)
		Me.GroupBox2.Controls.Add(Me.txtRltRng)
		Me.GroupBox2.Controls.Add(Me.Label3)
		Me.GroupBox2.Controls.Add(Me.txtCondSourceRng)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me.txtCondRng)
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.TabStop = false
		Me.ToolTip1.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
		'
		'Label5
		'
		resources.ApplyResources(Me.Label5, "Label5")
		Me.Label5.ForeColor = System.Drawing.Color.DarkRed
		Me.Label5.Name = "Label5"
		Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
		'
		'PictureInfo4
		'
		resources.ApplyResources(Me.PictureInfo4, "PictureInfo4")
		Me.PictureInfo4.Name = "PictureInfo4"
		Me.PictureInfo4.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureInfo4, resources.GetString("PictureInfo4.ToolTip"))
		'
		'PictureInfo3
		'
		resources.ApplyResources(Me.PictureInfo3, "PictureInfo3")
		Me.PictureInfo3.Name = "PictureInfo3"
		Me.PictureInfo3.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureInfo3, resources.GetString("PictureInfo3.ToolTip"))
		'
		'PictureInfo5
		'
		resources.ApplyResources(Me.PictureInfo5, "PictureInfo5")
		Me.PictureInfo5.Name = "PictureInfo5"
		Me.PictureInfo5.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureInfo5, resources.GetString("PictureInfo5.ToolTip"))
		'
		'PictureInfo6
		'
		resources.ApplyResources(Me.PictureInfo6, "PictureInfo6")
		Me.PictureInfo6.Name = "PictureInfo6"
		Me.PictureInfo6.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureInfo6, resources.GetString("PictureInfo6.ToolTip"))
		'
		'CtlNum11
		'
		resources.ApplyResources(Me.CtlNum11, "CtlNum11")
		Me.CtlNum11.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum11.IsOptional = false
		Me.CtlNum11.Name = "CtlNum11"
		Me.ToolTip1.SetToolTip(Me.CtlNum11, resources.GetString("CtlNum11.ToolTip"))
		'
		'CtlNum12
		'
		resources.ApplyResources(Me.CtlNum12, "CtlNum12")
		Me.CtlNum12.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum12.IsOptional = false
		Me.CtlNum12.Name = "CtlNum12"
		Me.ToolTip1.SetToolTip(Me.CtlNum12, resources.GetString("CtlNum12.ToolTip"))
		'
		'CtlNum13
		'
		resources.ApplyResources(Me.CtlNum13, "CtlNum13")
		Me.CtlNum13.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum13.IsOptional = false
		Me.CtlNum13.Name = "CtlNum13"
		Me.ToolTip1.SetToolTip(Me.CtlNum13, resources.GetString("CtlNum13.ToolTip"))
		'
		'CtlNum14
		'
		resources.ApplyResources(Me.CtlNum14, "CtlNum14")
		Me.CtlNum14.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum14.IsOptional = false
		Me.CtlNum14.Name = "CtlNum14"
		Me.ToolTip1.SetToolTip(Me.CtlNum14, resources.GetString("CtlNum14.ToolTip"))
		'
		'Label12
		'
		resources.ApplyResources(Me.Label12, "Label12")
		Me.Label12.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label12.Name = "Label12"
		Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
		'
		'txtDataRng
		'
		resources.ApplyResources(Me.txtDataRng, "txtDataRng")
		Me.txtDataRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtDataRng.AllowOneCell = false
		Me.txtDataRng.Name = "txtDataRng"
		Me.txtDataRng.Prompt = "选择范围"
		Me.txtDataRng.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtDataRng, resources.GetString("txtDataRng.ToolTip"))
		'
		'Label10
		'
		resources.ApplyResources(Me.Label10, "Label10")
		Me.Label10.Name = "Label10"
		Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
		'
		'Label9
		'
		resources.ApplyResources(Me.Label9, "Label9")
		Me.Label9.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label9.Name = "Label9"
		Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
		'
		'Label7
		'
		resources.ApplyResources(Me.Label7, "Label7")
		Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label7.Name = "Label7"
		Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
		'
		'Label4
		'
		resources.ApplyResources(Me.Label4, "Label4")
		Me.Label4.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label4.Name = "Label4"
		Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
		'
		'txtRltRng
		'
		resources.ApplyResources(Me.txtRltRng, "txtRltRng")
		Me.txtRltRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtRltRng.AllowOneCell = false
		Me.txtRltRng.Name = "txtRltRng"
		Me.txtRltRng.Prompt = "选择范围"
		Me.txtRltRng.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtRltRng, resources.GetString("txtRltRng.ToolTip"))
		'
		'Label3
		'
		resources.ApplyResources(Me.Label3, "Label3")
		Me.Label3.Name = "Label3"
		Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
		'
		'txtCondSourceRng
		'
		resources.ApplyResources(Me.txtCondSourceRng, "txtCondSourceRng")
		Me.txtCondSourceRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtCondSourceRng.AllowOneCell = false
		Me.txtCondSourceRng.Name = "txtCondSourceRng"
		Me.txtCondSourceRng.Prompt = "选择范围"
		Me.txtCondSourceRng.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtCondSourceRng, resources.GetString("txtCondSourceRng.ToolTip"))
		'
		'Label2
		'
		resources.ApplyResources(Me.Label2, "Label2")
		Me.Label2.Name = "Label2"
		Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
		'
		'txtCondRng
		'
		resources.ApplyResources(Me.txtCondRng, "txtCondRng")
		Me.txtCondRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtCondRng.AllowOneCell = false
		Me.txtCondRng.Name = "txtCondRng"
		Me.txtCondRng.Prompt = "选择范围"
		Me.txtCondRng.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtCondRng, resources.GetString("txtCondRng.ToolTip"))
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Name = "Label1"
		Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
		'
		'btnOk
		'
		resources.ApplyResources(Me.btnOk, "btnOk")
		Me.btnOk.Name = "btnOk"
		Me.ToolTip1.SetToolTip(Me.btnOk, resources.GetString("btnOk.ToolTip"))
		Me.btnOk.UseVisualStyleBackColor = true
		'
		'btnClose
		'
		resources.ApplyResources(Me.btnClose, "btnClose")
		Me.btnClose.Name = "btnClose"
		Me.ToolTip1.SetToolTip(Me.btnClose, resources.GetString("btnClose.ToolTip"))
		Me.btnClose.UseVisualStyleBackColor = true
		'
		'GroupBox4
		'
		resources.ApplyResources(Me.GroupBox4, "GroupBox4")
		Me.GroupBox4.BackColor = System.Drawing.Color.White
		Me.GroupBox4.Controls.Add(Me.HelpButtonB1)
		Me.GroupBox4.Controls.Add(Me.PictureBox3)
		Me.GroupBox4.Name = "GroupBox4"
		Me.GroupBox4.TabStop = false
		Me.ToolTip1.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
		'
		'HelpButtonB1
		'
		resources.ApplyResources(Me.HelpButtonB1, "HelpButtonB1")
		Me.HelpButtonB1.BackColor = System.Drawing.Color.White
		Me.HelpButtonB1.ButtonText = "帮助"
		Me.HelpButtonB1.ItemApplyWorkSheetsVisible = false
		Me.HelpButtonB1.ItemCloseAllFormVisible = true
		Me.HelpButtonB1.ItemHeightFactor = 1.5R
		Me.HelpButtonB1.ItemHelpVisible = true
		Me.HelpButtonB1.ItemSaveUserInfoVisible = false
		Me.HelpButtonB1.ItemScoreVisible = false
		Me.HelpButtonB1.ItemUseFormulaVisible = false
		Me.HelpButtonB1.Name = "HelpButtonB1"
		Me.ToolTip1.SetToolTip(Me.HelpButtonB1, resources.GetString("HelpButtonB1.ToolTip"))
		'
		'PictureBox3
		'
		resources.ApplyResources(Me.PictureBox3, "PictureBox3")
		Me.PictureBox3.Image = My.Resources.Resources.MultiFind
		Me.PictureBox3.Name = "PictureBox3"
		Me.PictureBox3.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureBox3, resources.GetString("PictureBox3.ToolTip"))
		'
		'TabPage4
		'
		resources.ApplyResources(Me.TabPage4, "TabPage4")
		Me.TabPage4.Controls.Add(Me.ckF2)
		Me.TabPage4.Controls.Add(Me.GroupBox5)
		Me.TabPage4.Controls.Add(Me.GroupBox7)
		Me.TabPage4.Controls.Add(Me.btnOk1)
		Me.TabPage4.Controls.Add(Me.btnClose1)
		Me.TabPage4.Name = "TabPage4"
		Me.ToolTip1.SetToolTip(Me.TabPage4, resources.GetString("TabPage4.ToolTip"))
		Me.TabPage4.UseVisualStyleBackColor = true
		'
		'ckF2
		'
		resources.ApplyResources(Me.ckF2, "ckF2")
		Me.ckF2.Checked = true
		Me.ckF2.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ckF2.Name = "ckF2"
		Me.ToolTip1.SetToolTip(Me.ckF2, resources.GetString("ckF2.ToolTip"))
		Me.ckF2.UseVisualStyleBackColor = true
		'
		'GroupBox5
		'
		resources.ApplyResources(Me.GroupBox5, "GroupBox5")
		Me.GroupBox5.BackColor = System.Drawing.Color.White
		Me.GroupBox5.Controls.Add(Me.PictureBox1)
		Me.GroupBox5.Name = "GroupBox5"
		Me.GroupBox5.TabStop = false
		Me.ToolTip1.SetToolTip(Me.GroupBox5, resources.GetString("GroupBox5.ToolTip"))
		'
		'PictureBox1
		'
		resources.ApplyResources(Me.PictureBox1, "PictureBox1")
		Me.PictureBox1.Image = My.Resources.Resources.MultiFindByCondSeleted
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
		'
		'GroupBox7
		'
		resources.ApplyResources(Me.GroupBox7, "GroupBox7")
		Me.GroupBox7.Controls.Add(Me.PictureInfo2)
		Me.GroupBox7.Controls.Add(Me.PictureInfo1)
		Me.GroupBox7.Controls.Add(Me.CtlNum4)
		Me.GroupBox7.Controls.Add(Me.CtlNum3)
		Me.GroupBox7.Controls.Add(Me.lvConds)
		Me.GroupBox7.Controls.Add(Me.GroupBox8)
		Me.GroupBox7.Controls.Add(Me.Label21)
		Me.GroupBox7.Controls.Add(Me.txtDataRng1)
		Me.GroupBox7.Controls.Add(Me.Label33)
		Me.GroupBox7.Controls.Add(Me.Label35)
		Me.GroupBox7.Controls.Add(Me.txtRltRng1)
		Me.GroupBox7.Controls.Add(Me.Label40)
		Me.GroupBox7.Controls.Add(Me.Label42)
		Me.GroupBox7.Name = "GroupBox7"
		Me.GroupBox7.TabStop = false
		Me.ToolTip1.SetToolTip(Me.GroupBox7, resources.GetString("GroupBox7.ToolTip"))
		'
		'PictureInfo2
		'
		resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
		Me.PictureInfo2.Name = "PictureInfo2"
		Me.PictureInfo2.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureInfo2, resources.GetString("PictureInfo2.ToolTip"))
		'
		'PictureInfo1
		'
		resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
		Me.PictureInfo1.Name = "PictureInfo1"
		Me.PictureInfo1.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureInfo1, resources.GetString("PictureInfo1.ToolTip"))
		'
		'CtlNum4
		'
		resources.ApplyResources(Me.CtlNum4, "CtlNum4")
		Me.CtlNum4.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum4.IsOptional = false
		Me.CtlNum4.Name = "CtlNum4"
		Me.ToolTip1.SetToolTip(Me.CtlNum4, resources.GetString("CtlNum4.ToolTip"))
		'
		'CtlNum3
		'
		resources.ApplyResources(Me.CtlNum3, "CtlNum3")
		Me.CtlNum3.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum3.IsOptional = false
		Me.CtlNum3.Name = "CtlNum3"
		Me.ToolTip1.SetToolTip(Me.CtlNum3, resources.GetString("CtlNum3.ToolTip"))
		'
		'lvConds
		'
		resources.ApplyResources(Me.lvConds, "lvConds")
		Me.lvConds.HideSelection = false
		Me.lvConds.Name = "lvConds"
		Me.ToolTip1.SetToolTip(Me.lvConds, resources.GetString("lvConds.ToolTip"))
		Me.lvConds.UseCompatibleStateImageBehavior = false
		Me.lvConds.View = System.Windows.Forms.View.Details
		'
		'GroupBox8
		'
		resources.ApplyResources(Me.GroupBox8, "GroupBox8")
		Me.GroupBox8.BackColor = System.Drawing.Color.WhiteSmoke
		Me.GroupBox8.Controls.Add(Me.CtlNum2)
		Me.GroupBox8.Controls.Add(Me.CtlNum1)
		Me.GroupBox8.Controls.Add(Me.txtCondRng1)
		Me.GroupBox8.Controls.Add(Me.BtnAddConditon)
		Me.GroupBox8.Controls.Add(Me.Label36)
		Me.GroupBox8.Controls.Add(Me.txtCondSourceRng1)
		Me.GroupBox8.Controls.Add(Me.Label37)
		Me.GroupBox8.Name = "GroupBox8"
		Me.GroupBox8.TabStop = false
		Me.ToolTip1.SetToolTip(Me.GroupBox8, resources.GetString("GroupBox8.ToolTip"))
		'
		'CtlNum2
		'
		resources.ApplyResources(Me.CtlNum2, "CtlNum2")
		Me.CtlNum2.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum2.IsOptional = false
		Me.CtlNum2.Name = "CtlNum2"
		Me.ToolTip1.SetToolTip(Me.CtlNum2, resources.GetString("CtlNum2.ToolTip"))
		'
		'CtlNum1
		'
		resources.ApplyResources(Me.CtlNum1, "CtlNum1")
		Me.CtlNum1.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum1.IsOptional = false
		Me.CtlNum1.Name = "CtlNum1"
		Me.ToolTip1.SetToolTip(Me.CtlNum1, resources.GetString("CtlNum1.ToolTip"))
		'
		'txtCondRng1
		'
		resources.ApplyResources(Me.txtCondRng1, "txtCondRng1")
		Me.txtCondRng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtCondRng1.AllowOneCell = false
		Me.txtCondRng1.Name = "txtCondRng1"
		Me.txtCondRng1.Prompt = "选择范围"
		Me.txtCondRng1.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtCondRng1, resources.GetString("txtCondRng1.ToolTip"))
		'
		'BtnAddConditon
		'
		resources.ApplyResources(Me.BtnAddConditon, "BtnAddConditon")
		Me.BtnAddConditon.Name = "BtnAddConditon"
		Me.ToolTip1.SetToolTip(Me.BtnAddConditon, resources.GetString("BtnAddConditon.ToolTip"))
		Me.BtnAddConditon.UseVisualStyleBackColor = true
		'
		'Label36
		'
		resources.ApplyResources(Me.Label36, "Label36")
		Me.Label36.Name = "Label36"
		Me.ToolTip1.SetToolTip(Me.Label36, resources.GetString("Label36.ToolTip"))
		'
		'txtCondSourceRng1
		'
		resources.ApplyResources(Me.txtCondSourceRng1, "txtCondSourceRng1")
		Me.txtCondSourceRng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtCondSourceRng1.AllowOneCell = false
		Me.txtCondSourceRng1.Name = "txtCondSourceRng1"
		Me.txtCondSourceRng1.Prompt = "选择范围"
		Me.txtCondSourceRng1.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtCondSourceRng1, resources.GetString("txtCondSourceRng1.ToolTip"))
		'
		'Label37
		'
		resources.ApplyResources(Me.Label37, "Label37")
		Me.Label37.Name = "Label37"
		Me.ToolTip1.SetToolTip(Me.Label37, resources.GetString("Label37.ToolTip"))
		'
		'Label21
		'
		resources.ApplyResources(Me.Label21, "Label21")
		Me.Label21.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label21.Name = "Label21"
		Me.ToolTip1.SetToolTip(Me.Label21, resources.GetString("Label21.ToolTip"))
		'
		'txtDataRng1
		'
		resources.ApplyResources(Me.txtDataRng1, "txtDataRng1")
		Me.txtDataRng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtDataRng1.AllowOneCell = false
		Me.txtDataRng1.Name = "txtDataRng1"
		Me.txtDataRng1.Prompt = "选择范围"
		Me.txtDataRng1.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtDataRng1, resources.GetString("txtDataRng1.ToolTip"))
		'
		'Label33
		'
		resources.ApplyResources(Me.Label33, "Label33")
		Me.Label33.Name = "Label33"
		Me.ToolTip1.SetToolTip(Me.Label33, resources.GetString("Label33.ToolTip"))
		'
		'Label35
		'
		resources.ApplyResources(Me.Label35, "Label35")
		Me.Label35.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label35.Name = "Label35"
		Me.ToolTip1.SetToolTip(Me.Label35, resources.GetString("Label35.ToolTip"))
		'
		'txtRltRng1
		'
		resources.ApplyResources(Me.txtRltRng1, "txtRltRng1")
		Me.txtRltRng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.txtRltRng1.AllowOneCell = false
		Me.txtRltRng1.Name = "txtRltRng1"
		Me.txtRltRng1.Prompt = "选择范围"
		Me.txtRltRng1.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.txtRltRng1, resources.GetString("txtRltRng1.ToolTip"))
		'
		'Label40
		'
		resources.ApplyResources(Me.Label40, "Label40")
		Me.Label40.Name = "Label40"
		Me.ToolTip1.SetToolTip(Me.Label40, resources.GetString("Label40.ToolTip"))
		'
		'Label42
		'
		resources.ApplyResources(Me.Label42, "Label42")
		Me.Label42.Name = "Label42"
		Me.ToolTip1.SetToolTip(Me.Label42, resources.GetString("Label42.ToolTip"))
		'
		'btnOk1
		'
		resources.ApplyResources(Me.btnOk1, "btnOk1")
		Me.btnOk1.Name = "btnOk1"
		Me.ToolTip1.SetToolTip(Me.btnOk1, resources.GetString("btnOk1.ToolTip"))
		Me.btnOk1.UseVisualStyleBackColor = true
		'
		'btnClose1
		'
		resources.ApplyResources(Me.btnClose1, "btnClose1")
		Me.btnClose1.Name = "btnClose1"
		Me.ToolTip1.SetToolTip(Me.btnClose1, resources.GetString("btnClose1.ToolTip"))
		Me.btnClose1.UseVisualStyleBackColor = true
		'
		'TabPage2
		'
		resources.ApplyResources(Me.TabPage2, "TabPage2")
		Me.TabPage2.Controls.Add(Me.ckF3)
		Me.TabPage2.Controls.Add(Me.GroupBox1)
		Me.TabPage2.Controls.Add(Me.GroupBox6)
		Me.TabPage2.Controls.Add(Me.btnClose2)
		Me.TabPage2.Controls.Add(Me.btnOk2)
		Me.TabPage2.Name = "TabPage2"
		Me.ToolTip1.SetToolTip(Me.TabPage2, resources.GetString("TabPage2.ToolTip"))
		Me.TabPage2.UseVisualStyleBackColor = true
		'
		'ckF3
		'
		resources.ApplyResources(Me.ckF3, "ckF3")
		Me.ckF3.Checked = true
		Me.ckF3.CheckState = System.Windows.Forms.CheckState.Checked
		Me.ckF3.Name = "ckF3"
		Me.ToolTip1.SetToolTip(Me.ckF3, resources.GetString("ckF3.ToolTip"))
		Me.ckF3.UseVisualStyleBackColor = true
		'
		'GroupBox1
		'
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.Controls.Add(Me.CtlNum6)
		Me.GroupBox1.Controls.Add(Me.CtlNum5)
		Me.GroupBox1.Controls.Add(Me.CtlNum7)
		Me.GroupBox1.Controls.Add(Me.CtlNum8)
		Me.GroupBox1.Controls.Add(Me.CtlNum9)
		Me.GroupBox1.Controls.Add(Me.CtlNum10)
		Me.GroupBox1.Controls.Add(Me.Label27)
		Me.GroupBox1.Controls.Add(Me.Label28)
		Me.GroupBox1.Controls.Add(Me.Label29)
		Me.GroupBox1.Controls.Add(Me.Label30)
		Me.GroupBox1.Controls.Add(Me.tbRngRowCondArea)
		Me.GroupBox1.Controls.Add(Me.Label31)
		Me.GroupBox1.Controls.Add(Me.tbRngRowCond)
		Me.GroupBox1.Controls.Add(Me.Label32)
		Me.GroupBox1.Controls.Add(Me.Label13)
		Me.GroupBox1.Controls.Add(Me.Label14)
		Me.GroupBox1.Controls.Add(Me.tbRngDataArea)
		Me.GroupBox1.Controls.Add(Me.Label15)
		Me.GroupBox1.Controls.Add(Me.Label16)
		Me.GroupBox1.Controls.Add(Me.Label17)
		Me.GroupBox1.Controls.Add(Me.Label18)
		Me.GroupBox1.Controls.Add(Me.Label19)
		Me.GroupBox1.Controls.Add(Me.Label22)
		Me.GroupBox1.Controls.Add(Me.Label23)
		Me.GroupBox1.Controls.Add(Me.tbRngRltArea)
		Me.GroupBox1.Controls.Add(Me.Label24)
		Me.GroupBox1.Controls.Add(Me.tbRngColCondArea)
		Me.GroupBox1.Controls.Add(Me.Label25)
		Me.GroupBox1.Controls.Add(Me.tbRngColCond)
		Me.GroupBox1.Controls.Add(Me.Label26)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = false
		Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
		'
		'CtlNum6
		'
		resources.ApplyResources(Me.CtlNum6, "CtlNum6")
		Me.CtlNum6.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum6.IsOptional = false
		Me.CtlNum6.Name = "CtlNum6"
		Me.ToolTip1.SetToolTip(Me.CtlNum6, resources.GetString("CtlNum6.ToolTip"))
		'
		'CtlNum5
		'
		resources.ApplyResources(Me.CtlNum5, "CtlNum5")
		Me.CtlNum5.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum5.IsOptional = false
		Me.CtlNum5.Name = "CtlNum5"
		Me.ToolTip1.SetToolTip(Me.CtlNum5, resources.GetString("CtlNum5.ToolTip"))
		'
		'CtlNum7
		'
		resources.ApplyResources(Me.CtlNum7, "CtlNum7")
		Me.CtlNum7.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum7.IsOptional = false
		Me.CtlNum7.Name = "CtlNum7"
		Me.ToolTip1.SetToolTip(Me.CtlNum7, resources.GetString("CtlNum7.ToolTip"))
		'
		'CtlNum8
		'
		resources.ApplyResources(Me.CtlNum8, "CtlNum8")
		Me.CtlNum8.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum8.IsOptional = false
		Me.CtlNum8.Name = "CtlNum8"
		Me.ToolTip1.SetToolTip(Me.CtlNum8, resources.GetString("CtlNum8.ToolTip"))
		'
		'CtlNum9
		'
		resources.ApplyResources(Me.CtlNum9, "CtlNum9")
		Me.CtlNum9.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum9.IsOptional = false
		Me.CtlNum9.Name = "CtlNum9"
		Me.ToolTip1.SetToolTip(Me.CtlNum9, resources.GetString("CtlNum9.ToolTip"))
		'
		'CtlNum10
		'
		resources.ApplyResources(Me.CtlNum10, "CtlNum10")
		Me.CtlNum10.BackColor = System.Drawing.Color.Transparent
		Me.CtlNum10.IsOptional = false
		Me.CtlNum10.Name = "CtlNum10"
		Me.ToolTip1.SetToolTip(Me.CtlNum10, resources.GetString("CtlNum10.ToolTip"))
		'
		'Label27
		'
		resources.ApplyResources(Me.Label27, "Label27")
		Me.Label27.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label27.Image = My.Resources.Resources.F1
		Me.Label27.Name = "Label27"
		Me.ToolTip1.SetToolTip(Me.Label27, resources.GetString("Label27.ToolTip"))
		'
		'Label28
		'
		resources.ApplyResources(Me.Label28, "Label28")
		Me.Label28.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label28.Name = "Label28"
		Me.ToolTip1.SetToolTip(Me.Label28, resources.GetString("Label28.ToolTip"))
		'
		'Label29
		'
		resources.ApplyResources(Me.Label29, "Label29")
		Me.Label29.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label29.Image = My.Resources.Resources.F1
		Me.Label29.Name = "Label29"
		Me.ToolTip1.SetToolTip(Me.Label29, resources.GetString("Label29.ToolTip"))
		'
		'Label30
		'
		resources.ApplyResources(Me.Label30, "Label30")
		Me.Label30.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label30.Name = "Label30"
		Me.ToolTip1.SetToolTip(Me.Label30, resources.GetString("Label30.ToolTip"))
		'
		'tbRngRowCondArea
		'
		resources.ApplyResources(Me.tbRngRowCondArea, "tbRngRowCondArea")
		Me.tbRngRowCondArea.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.tbRngRowCondArea.AllowOneCell = false
		Me.tbRngRowCondArea.Name = "tbRngRowCondArea"
		Me.tbRngRowCondArea.Prompt = "选择范围"
		Me.tbRngRowCondArea.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.tbRngRowCondArea, resources.GetString("tbRngRowCondArea.ToolTip"))
		'
		'Label31
		'
		resources.ApplyResources(Me.Label31, "Label31")
		Me.Label31.Name = "Label31"
		Me.ToolTip1.SetToolTip(Me.Label31, resources.GetString("Label31.ToolTip"))
		'
		'tbRngRowCond
		'
		resources.ApplyResources(Me.tbRngRowCond, "tbRngRowCond")
		Me.tbRngRowCond.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.tbRngRowCond.AllowOneCell = false
		Me.tbRngRowCond.Name = "tbRngRowCond"
		Me.tbRngRowCond.Prompt = "选择范围"
		Me.tbRngRowCond.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.tbRngRowCond, resources.GetString("tbRngRowCond.ToolTip"))
		'
		'Label32
		'
		resources.ApplyResources(Me.Label32, "Label32")
		Me.Label32.Name = "Label32"
		Me.ToolTip1.SetToolTip(Me.Label32, resources.GetString("Label32.ToolTip"))
		'
		'Label13
		'
		resources.ApplyResources(Me.Label13, "Label13")
		Me.Label13.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label13.Image = My.Resources.Resources.F1
		Me.Label13.Name = "Label13"
		Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
		'
		'Label14
		'
		resources.ApplyResources(Me.Label14, "Label14")
		Me.Label14.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label14.Name = "Label14"
		Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
		'
		'tbRngDataArea
		'
		resources.ApplyResources(Me.tbRngDataArea, "tbRngDataArea")
		Me.tbRngDataArea.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.tbRngDataArea.AllowOneCell = false
		Me.tbRngDataArea.Name = "tbRngDataArea"
		Me.tbRngDataArea.Prompt = "选择范围"
		Me.tbRngDataArea.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.tbRngDataArea, resources.GetString("tbRngDataArea.ToolTip"))
		'
		'Label15
		'
		resources.ApplyResources(Me.Label15, "Label15")
		Me.Label15.Name = "Label15"
		Me.ToolTip1.SetToolTip(Me.Label15, resources.GetString("Label15.ToolTip"))
		'
		'Label16
		'
		resources.ApplyResources(Me.Label16, "Label16")
		Me.Label16.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label16.Image = My.Resources.Resources.F1
		Me.Label16.Name = "Label16"
		Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
		'
		'Label17
		'
		resources.ApplyResources(Me.Label17, "Label17")
		Me.Label17.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label17.Name = "Label17"
		Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
		'
		'Label18
		'
		resources.ApplyResources(Me.Label18, "Label18")
		Me.Label18.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label18.Image = My.Resources.Resources.F1
		Me.Label18.Name = "Label18"
		Me.ToolTip1.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
		'
		'Label19
		'
		resources.ApplyResources(Me.Label19, "Label19")
		Me.Label19.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label19.Name = "Label19"
		Me.ToolTip1.SetToolTip(Me.Label19, resources.GetString("Label19.ToolTip"))
		'
		'Label22
		'
		resources.ApplyResources(Me.Label22, "Label22")
		Me.Label22.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label22.Image = My.Resources.Resources.F1
		Me.Label22.Name = "Label22"
		Me.ToolTip1.SetToolTip(Me.Label22, resources.GetString("Label22.ToolTip"))
		'
		'Label23
		'
		resources.ApplyResources(Me.Label23, "Label23")
		Me.Label23.ForeColor = System.Drawing.Color.DarkGreen
		Me.Label23.Name = "Label23"
		Me.ToolTip1.SetToolTip(Me.Label23, resources.GetString("Label23.ToolTip"))
		'
		'tbRngRltArea
		'
		resources.ApplyResources(Me.tbRngRltArea, "tbRngRltArea")
		Me.tbRngRltArea.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.tbRngRltArea.AllowOneCell = false
		Me.tbRngRltArea.Name = "tbRngRltArea"
		Me.tbRngRltArea.Prompt = "选择范围"
		Me.tbRngRltArea.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.tbRngRltArea, resources.GetString("tbRngRltArea.ToolTip"))
		'
		'Label24
		'
		resources.ApplyResources(Me.Label24, "Label24")
		Me.Label24.Name = "Label24"
		Me.ToolTip1.SetToolTip(Me.Label24, resources.GetString("Label24.ToolTip"))
		'
		'tbRngColCondArea
		'
		resources.ApplyResources(Me.tbRngColCondArea, "tbRngColCondArea")
		Me.tbRngColCondArea.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.tbRngColCondArea.AllowOneCell = false
		Me.tbRngColCondArea.Name = "tbRngColCondArea"
		Me.tbRngColCondArea.Prompt = "选择范围"
		Me.tbRngColCondArea.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.tbRngColCondArea, resources.GetString("tbRngColCondArea.ToolTip"))
		'
		'Label25
		'
		resources.ApplyResources(Me.Label25, "Label25")
		Me.Label25.Name = "Label25"
		Me.ToolTip1.SetToolTip(Me.Label25, resources.GetString("Label25.ToolTip"))
		'
		'tbRngColCond
		'
		resources.ApplyResources(Me.tbRngColCond, "tbRngColCond")
		Me.tbRngColCond.AddressStyle = VelnoMex.Component.RangeAddressStyle.Default_Address
		Me.tbRngColCond.AllowOneCell = false
		Me.tbRngColCond.Name = "tbRngColCond"
		Me.tbRngColCond.Prompt = "选择范围"
		Me.tbRngColCond.Title = "标记"
		Me.ToolTip1.SetToolTip(Me.tbRngColCond, resources.GetString("tbRngColCond.ToolTip"))
		'
		'Label26
		'
		resources.ApplyResources(Me.Label26, "Label26")
		Me.Label26.Name = "Label26"
		Me.ToolTip1.SetToolTip(Me.Label26, resources.GetString("Label26.ToolTip"))
		'
		'GroupBox6
		'
		resources.ApplyResources(Me.GroupBox6, "GroupBox6")
		Me.GroupBox6.BackColor = System.Drawing.Color.White
		Me.GroupBox6.Controls.Add(Me.PictureBox2)
		Me.GroupBox6.Name = "GroupBox6"
		Me.GroupBox6.TabStop = false
		Me.ToolTip1.SetToolTip(Me.GroupBox6, resources.GetString("GroupBox6.ToolTip"))
		'
		'PictureBox2
		'
		resources.ApplyResources(Me.PictureBox2, "PictureBox2")
		Me.PictureBox2.Image = My.Resources.Resources.MultiFindByStripe
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.TabStop = false
		Me.ToolTip1.SetToolTip(Me.PictureBox2, resources.GetString("PictureBox2.ToolTip"))
		'
		'btnClose2
		'
		resources.ApplyResources(Me.btnClose2, "btnClose2")
		Me.btnClose2.Name = "btnClose2"
		Me.ToolTip1.SetToolTip(Me.btnClose2, resources.GetString("btnClose2.ToolTip"))
		Me.btnClose2.UseVisualStyleBackColor = true
		'
		'btnOk2
		'
		resources.ApplyResources(Me.btnOk2, "btnOk2")
		Me.btnOk2.Name = "btnOk2"
		Me.ToolTip1.SetToolTip(Me.btnOk2, resources.GetString("btnOk2.ToolTip"))
		Me.btnOk2.UseVisualStyleBackColor = true
		'
		'ConMenuStripConds
		'
		resources.ApplyResources(Me.ConMenuStripConds, "ConMenuStripConds")
		Me.ConMenuStripConds.ImageScalingSize = New System.Drawing.Size(20, 20)
		Me.ConMenuStripConds.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.delMenuItem})
		Me.ConMenuStripConds.Name = "ConMenuStripConds"
		Me.ToolTip1.SetToolTip(Me.ConMenuStripConds, resources.GetString("ConMenuStripConds.ToolTip"))
		'
		'delMenuItem
		'
		resources.ApplyResources(Me.delMenuItem, "delMenuItem")
		Me.delMenuItem.Name = "delMenuItem"
		'
		'MatchCols_Form
		'
		Me.AcceptButton = Me.btnOk
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.tabMultiFind)
		Me.Name = "MatchCols_Form"
		Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
		Me.tabMultiFind.ResumeLayout(false)
		Me.TabPage1.ResumeLayout(false)
		Me.TabPage1.PerformLayout
		Me.GroupBox2.ResumeLayout(false)
		Me.GroupBox2.PerformLayout
		CType(Me.PictureInfo4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.PictureInfo3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.PictureInfo5,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.PictureInfo6,System.ComponentModel.ISupportInitialize).EndInit
		Me.GroupBox4.ResumeLayout(false)
		CType(Me.PictureBox3,System.ComponentModel.ISupportInitialize).EndInit
		Me.TabPage4.ResumeLayout(false)
		Me.TabPage4.PerformLayout
		Me.GroupBox5.ResumeLayout(false)
		CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
		Me.GroupBox7.ResumeLayout(false)
		Me.GroupBox7.PerformLayout
		CType(Me.PictureInfo2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.PictureInfo1,System.ComponentModel.ISupportInitialize).EndInit
		Me.GroupBox8.ResumeLayout(false)
		Me.GroupBox8.PerformLayout
		Me.TabPage2.ResumeLayout(false)
		Me.TabPage2.PerformLayout
		Me.GroupBox1.ResumeLayout(false)
		Me.GroupBox1.PerformLayout
		Me.GroupBox6.ResumeLayout(false)
		CType(Me.PictureBox2,System.ComponentModel.ISupportInitialize).EndInit
		Me.ConMenuStripConds.ResumeLayout(false)
		Me.ResumeLayout(false)

End Sub
End Class
End Namespace
