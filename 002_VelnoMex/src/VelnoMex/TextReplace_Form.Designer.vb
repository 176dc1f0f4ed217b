Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TextReplace_Form
    Inherits VelnoMex.Component.MyForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextReplace_Form))
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TsAllSelectMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsAllClearMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsCovertMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsCurMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSample = New System.Windows.Forms.Button()
        Me.llFixLineBreaks = New System.Windows.Forms.LinkLabel()
        Me.llDeleteCR = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.pSample = New System.Windows.Forms.Panel()
        Me.HelpButtonB1 = New VelnoMex.Component.HelpButtonB()
        Me.RtBox2 = New System.Windows.Forms.RichTextBox()
        Me.RtBox1 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.btnOKTF = New System.Windows.Forms.Button()
        Me.btnExitTF = New System.Windows.Forms.Button()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.cmbTxtKey = New System.Windows.Forms.ComboBox()
        Me.rbTxtReg = New System.Windows.Forms.RadioButton()
        Me.rbTxtKey = New System.Windows.Forms.RadioButton()
        Me.tbReg = New System.Windows.Forms.TextBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tbWS = New VelnoMex.Component.TextBox_Sheet()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cmbTxtReplace = New System.Windows.Forms.ComboBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.btnOkRE = New System.Windows.Forms.Button()
        Me.btnExitRE = New System.Windows.Forms.Button()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.tbRE = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.tbRngFindRE = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmbArea1 = New System.Windows.Forms.ComboBox()
        Me.cmbReplaceRE = New System.Windows.Forms.ComboBox()
        Me.tbRngReplaceRE = New VelnoMex.Component.Textbox_rng()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cmbArea = New System.Windows.Forms.ComboBox()
        Me.cmbReplace = New System.Windows.Forms.ComboBox()
        Me.txtRngReplace = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.cbKeyType = New System.Windows.Forms.ComboBox()
        Me.ckStrType = New System.Windows.Forms.CheckBox()
        Me.rbSub = New System.Windows.Forms.RadioButton()
        Me.rbAll = New System.Windows.Forms.RadioButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nb1 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbKeyPos = New System.Windows.Forms.ComboBox()
        Me.cmbKeyWord = New System.Windows.Forms.ComboBox()
        Me.btnOkType = New System.Windows.Forms.Button()
        Me.btnExitType = New System.Windows.Forms.Button()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.tbRngFindType = New VelnoMex.Component.Textbox_rng()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.btnExitPH = New System.Windows.Forms.Button()
        Me.btnOkPH = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.nbLen = New VelnoMex.Component.TextBox_Num()
        Me.nbTail = New VelnoMex.Component.TextBox_Num()
        Me.nbHead = New VelnoMex.Component.TextBox_Num()
        Me.cmbLen = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtRplStr = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbType = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.rbHide = New System.Windows.Forms.RadioButton()
        Me.rbShow = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.tbRngPH = New VelnoMex.Component.Textbox_rng()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.tbRngSpace = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
        Me.ckMulBlankMode = New System.Windows.Forms.CheckBox()
        Me.rdNextLineToBlank = New System.Windows.Forms.RadioButton()
        Me.rdBlankToNextLine = New System.Windows.Forms.RadioButton()
        Me.btnExitSpace = New System.Windows.Forms.Button()
        Me.btnOkSpace = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.tbRngSpecial = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.lblCount2 = New System.Windows.Forms.Label()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton2 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.rtbReplaceText = New System.Windows.Forms.RichTextBox()
        Me.rbRLf = New System.Windows.Forms.RadioButton()
        Me.rbROther = New System.Windows.Forms.RadioButton()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.lblCount1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.TsEnterCharMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsAsteriskMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TsTildeMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.TsCharMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.rtbTargetText = New System.Windows.Forms.RichTextBox()
        Me.rbTStar = New System.Windows.Forms.RadioButton()
        Me.rbTWave = New System.Windows.Forms.RadioButton()
        Me.rbTLf = New System.Windows.Forms.RadioButton()
        Me.rbTOther = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
        Me.btnExitSpecial = New System.Windows.Forms.Button()
        Me.btnOkSpecial = New System.Windows.Forms.Button()
        Me.miniToolStrip = New System.Windows.Forms.ToolStrip()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.tbRngCustom = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.dgReplace = New System.Windows.Forms.DataGridView()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.ckReplaceFont = New System.Windows.Forms.CheckBox()
        Me.tbRngNewCus = New VelnoMex.Component.Textbox_rng()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tbRngOriginalCus = New VelnoMex.Component.Textbox_rng()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnExitCustom = New System.Windows.Forms.Button()
        Me.btnOkCustom = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.ColSrc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColReplace = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColDel = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.pSample.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.nb1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.dgReplace, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsAllSelectMenuItem, Me.TsAllClearMenuItem, Me.ToolStripSeparator1, Me.TsCovertMenuItem, Me.TsCurMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        '
        'TsAllSelectMenuItem
        '
        resources.ApplyResources(Me.TsAllSelectMenuItem, "TsAllSelectMenuItem")
        Me.TsAllSelectMenuItem.Name = "TsAllSelectMenuItem"
        '
        'TsAllClearMenuItem
        '
        resources.ApplyResources(Me.TsAllClearMenuItem, "TsAllClearMenuItem")
        Me.TsAllClearMenuItem.Name = "TsAllClearMenuItem"
        '
        'ToolStripSeparator1
        '
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'TsCovertMenuItem
        '
        resources.ApplyResources(Me.TsCovertMenuItem, "TsCovertMenuItem")
        Me.TsCovertMenuItem.Name = "TsCovertMenuItem"
        '
        'TsCurMenuItem
        '
        resources.ApplyResources(Me.TsCurMenuItem, "TsCurMenuItem")
        Me.TsCurMenuItem.Name = "TsCurMenuItem"
        '
        'btnSample
        '
        resources.ApplyResources(Me.btnSample, "btnSample")
        Me.btnSample.Image = My.Resources.Resources.show_down_16px
        Me.btnSample.Name = "btnSample"
        Me.ToolTip1.SetToolTip(Me.btnSample, resources.GetString("btnSample.ToolTip"))
        Me.btnSample.UseVisualStyleBackColor = True
        '
        'llFixLineBreaks
        '
        resources.ApplyResources(Me.llFixLineBreaks, "llFixLineBreaks")
        Me.llFixLineBreaks.Name = "llFixLineBreaks"
        Me.llFixLineBreaks.TabStop = True
        Me.ToolTip1.SetToolTip(Me.llFixLineBreaks, resources.GetString("llFixLineBreaks.ToolTip"))
        '
        'llDeleteCR
        '
        resources.ApplyResources(Me.llDeleteCR, "llDeleteCR")
        Me.llDeleteCR.Name = "llDeleteCR"
        Me.llDeleteCR.TabStop = True
        Me.ToolTip1.SetToolTip(Me.llDeleteCR, resources.GetString("llDeleteCR.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'GroupBox9
        '
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Controls.Add(Me.pSample)
        Me.GroupBox9.Controls.Add(Me.PictureBox1)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox9, resources.GetString("GroupBox9.ToolTip"))
        '
        'pSample
        '
        resources.ApplyResources(Me.pSample, "pSample")
        Me.pSample.BackColor = System.Drawing.Color.White
        Me.pSample.Controls.Add(Me.HelpButtonB1)
        Me.pSample.Controls.Add(Me.btnSample)
        Me.pSample.Controls.Add(Me.RtBox2)
        Me.pSample.Controls.Add(Me.RtBox1)
        Me.pSample.Name = "pSample"
        Me.ToolTip1.SetToolTip(Me.pSample, resources.GetString("pSample.ToolTip"))
        '
        'HelpButtonB1
        '
        resources.ApplyResources(Me.HelpButtonB1, "HelpButtonB1")
        Me.HelpButtonB1.BackColor = System.Drawing.Color.White
        Me.HelpButtonB1.ButtonText = My.Resources.Resources.STR_HELP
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
        'RtBox2
        '
        resources.ApplyResources(Me.RtBox2, "RtBox2")
        Me.RtBox2.BackColor = System.Drawing.Color.White
        Me.RtBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RtBox2.Name = "RtBox2"
        Me.RtBox2.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.RtBox2, resources.GetString("RtBox2.ToolTip"))
        '
        'RtBox1
        '
        resources.ApplyResources(Me.RtBox1, "RtBox1")
        Me.RtBox1.BackColor = System.Drawing.Color.White
        Me.RtBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.RtBox1.Name = "RtBox1"
        Me.RtBox1.ReadOnly = True
        Me.ToolTip1.SetToolTip(Me.RtBox1, resources.GetString("RtBox1.ToolTip"))
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.PictureBox1.Image = My.Resources.Resources.rec_SampleValue
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, resources.GetString("PictureBox1.ToolTip"))
        '
        'TabPage7
        '
        resources.ApplyResources(Me.TabPage7, "TabPage7")
        Me.TabPage7.Controls.Add(Me.btnOKTF)
        Me.TabPage7.Controls.Add(Me.btnExitTF)
        Me.TabPage7.Controls.Add(Me.GroupBox18)
        Me.TabPage7.Controls.Add(Me.GroupBox19)
        Me.TabPage7.Controls.Add(Me.GroupBox20)
        Me.TabPage7.Name = "TabPage7"
        Me.ToolTip1.SetToolTip(Me.TabPage7, resources.GetString("TabPage7.ToolTip"))
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'btnOKTF
        '
        resources.ApplyResources(Me.btnOKTF, "btnOKTF")
        Me.btnOKTF.Name = "btnOKTF"
        Me.ToolTip1.SetToolTip(Me.btnOKTF, resources.GetString("btnOKTF.ToolTip"))
        Me.btnOKTF.UseVisualStyleBackColor = True
        '
        'btnExitTF
        '
        resources.ApplyResources(Me.btnExitTF, "btnExitTF")
        Me.btnExitTF.Name = "btnExitTF"
        Me.ToolTip1.SetToolTip(Me.btnExitTF, resources.GetString("btnExitTF.ToolTip"))
        Me.btnExitTF.UseVisualStyleBackColor = True
        '
        'GroupBox18
        '
        resources.ApplyResources(Me.GroupBox18, "GroupBox18")
        Me.GroupBox18.Controls.Add(Me.cmbTxtKey)
        Me.GroupBox18.Controls.Add(Me.rbTxtReg)
        Me.GroupBox18.Controls.Add(Me.rbTxtKey)
        Me.GroupBox18.Controls.Add(Me.tbReg)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox18, resources.GetString("GroupBox18.ToolTip"))
        '
        'cmbTxtKey
        '
        resources.ApplyResources(Me.cmbTxtKey, "cmbTxtKey")
        Me.cmbTxtKey.FormattingEnabled = True
        Me.cmbTxtKey.Name = "cmbTxtKey"
        Me.ToolTip1.SetToolTip(Me.cmbTxtKey, resources.GetString("cmbTxtKey.ToolTip"))
        '
        'rbTxtReg
        '
        resources.ApplyResources(Me.rbTxtReg, "rbTxtReg")
        Me.rbTxtReg.Name = "rbTxtReg"
        Me.ToolTip1.SetToolTip(Me.rbTxtReg, resources.GetString("rbTxtReg.ToolTip"))
        Me.rbTxtReg.UseVisualStyleBackColor = True
        '
        'rbTxtKey
        '
        resources.ApplyResources(Me.rbTxtKey, "rbTxtKey")
        Me.rbTxtKey.Checked = True
        Me.rbTxtKey.Name = "rbTxtKey"
        Me.rbTxtKey.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbTxtKey, resources.GetString("rbTxtKey.ToolTip"))
        Me.rbTxtKey.UseVisualStyleBackColor = True
        '
        'tbReg
        '
        resources.ApplyResources(Me.tbReg, "tbReg")
        Me.tbReg.Name = "tbReg"
        Me.ToolTip1.SetToolTip(Me.tbReg, resources.GetString("tbReg.ToolTip"))
        '
        'GroupBox19
        '
        resources.ApplyResources(Me.GroupBox19, "GroupBox19")
        Me.GroupBox19.Controls.Add(Me.Label20)
        Me.GroupBox19.Controls.Add(Me.tbWS)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox19, resources.GetString("GroupBox19.ToolTip"))
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        Me.ToolTip1.SetToolTip(Me.Label20, resources.GetString("Label20.ToolTip"))
        '
        'tbWS
        '
        resources.ApplyResources(Me.tbWS, "tbWS")
        Me.tbWS.Name = "tbWS"
        Me.ToolTip1.SetToolTip(Me.tbWS, resources.GetString("tbWS.ToolTip"))
        '
        'GroupBox20
        '
        resources.ApplyResources(Me.GroupBox20, "GroupBox20")
        Me.GroupBox20.Controls.Add(Me.Label18)
        Me.GroupBox20.Controls.Add(Me.cmbTxtReplace)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox20, resources.GetString("GroupBox20.ToolTip"))
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        Me.ToolTip1.SetToolTip(Me.Label18, resources.GetString("Label18.ToolTip"))
        '
        'cmbTxtReplace
        '
        resources.ApplyResources(Me.cmbTxtReplace, "cmbTxtReplace")
        Me.cmbTxtReplace.FormattingEnabled = True
        Me.cmbTxtReplace.Name = "cmbTxtReplace"
        Me.ToolTip1.SetToolTip(Me.cmbTxtReplace, resources.GetString("cmbTxtReplace.ToolTip"))
        '
        'TabPage6
        '
        resources.ApplyResources(Me.TabPage6, "TabPage6")
        Me.TabPage6.Controls.Add(Me.btnOkRE)
        Me.TabPage6.Controls.Add(Me.btnExitRE)
        Me.TabPage6.Controls.Add(Me.GroupBox15)
        Me.TabPage6.Controls.Add(Me.GroupBox16)
        Me.TabPage6.Controls.Add(Me.GroupBox17)
        Me.TabPage6.Name = "TabPage6"
        Me.ToolTip1.SetToolTip(Me.TabPage6, resources.GetString("TabPage6.ToolTip"))
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'btnOkRE
        '
        resources.ApplyResources(Me.btnOkRE, "btnOkRE")
        Me.btnOkRE.Name = "btnOkRE"
        Me.ToolTip1.SetToolTip(Me.btnOkRE, resources.GetString("btnOkRE.ToolTip"))
        Me.btnOkRE.UseVisualStyleBackColor = True
        '
        'btnExitRE
        '
        resources.ApplyResources(Me.btnExitRE, "btnExitRE")
        Me.btnExitRE.Name = "btnExitRE"
        Me.ToolTip1.SetToolTip(Me.btnExitRE, resources.GetString("btnExitRE.ToolTip"))
        Me.btnExitRE.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        resources.ApplyResources(Me.GroupBox15, "GroupBox15")
        Me.GroupBox15.Controls.Add(Me.tbRE)
        Me.GroupBox15.Controls.Add(Me.Label19)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox15, resources.GetString("GroupBox15.ToolTip"))
        '
        'tbRE
        '
        resources.ApplyResources(Me.tbRE, "tbRE")
        Me.tbRE.Name = "tbRE"
        Me.ToolTip1.SetToolTip(Me.tbRE, resources.GetString("tbRE.ToolTip"))
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        Me.ToolTip1.SetToolTip(Me.Label19, resources.GetString("Label19.ToolTip"))
        '
        'GroupBox16
        '
        resources.ApplyResources(Me.GroupBox16, "GroupBox16")
        Me.GroupBox16.Controls.Add(Me.tbRngFindRE)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox16, resources.GetString("GroupBox16.ToolTip"))
        '
        'tbRngFindRE
        '
        resources.ApplyResources(Me.tbRngFindRE, "tbRngFindRE")
        Me.tbRngFindRE.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngFindRE.AllowOneCell = False
        Me.tbRngFindRE.Name = "tbRngFindRE"
        Me.tbRngFindRE.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngFindRE.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngFindRE, resources.GetString("tbRngFindRE.ToolTip"))
        '
        'GroupBox17
        '
        resources.ApplyResources(Me.GroupBox17, "GroupBox17")
        Me.GroupBox17.Controls.Add(Me.Label21)
        Me.GroupBox17.Controls.Add(Me.cmbArea1)
        Me.GroupBox17.Controls.Add(Me.cmbReplaceRE)
        Me.GroupBox17.Controls.Add(Me.tbRngReplaceRE)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox17, resources.GetString("GroupBox17.ToolTip"))
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        Me.ToolTip1.SetToolTip(Me.Label21, resources.GetString("Label21.ToolTip"))
        '
        'cmbArea1
        '
        resources.ApplyResources(Me.cmbArea1, "cmbArea1")
        Me.cmbArea1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea1.FormattingEnabled = True
        Me.cmbArea1.Items.AddRange(New Object() {resources.GetString("cmbArea1.Items"), resources.GetString("cmbArea1.Items1")})
        Me.cmbArea1.Name = "cmbArea1"
        Me.ToolTip1.SetToolTip(Me.cmbArea1, resources.GetString("cmbArea1.ToolTip"))
        '
        'cmbReplaceRE
        '
        resources.ApplyResources(Me.cmbReplaceRE, "cmbReplaceRE")
        Me.cmbReplaceRE.FormattingEnabled = True
        Me.cmbReplaceRE.Name = "cmbReplaceRE"
        Me.ToolTip1.SetToolTip(Me.cmbReplaceRE, resources.GetString("cmbReplaceRE.ToolTip"))
        '
        'tbRngReplaceRE
        '
        resources.ApplyResources(Me.tbRngReplaceRE, "tbRngReplaceRE")
        Me.tbRngReplaceRE.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngReplaceRE.AllowOneCell = False
        Me.tbRngReplaceRE.Name = "tbRngReplaceRE"
        Me.tbRngReplaceRE.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngReplaceRE.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngReplaceRE, resources.GetString("tbRngReplaceRE.ToolTip"))
        '
        'TabPage5
        '
        resources.ApplyResources(Me.TabPage5, "TabPage5")
        Me.TabPage5.Controls.Add(Me.GroupBox12)
        Me.TabPage5.Controls.Add(Me.GroupBox13)
        Me.TabPage5.Controls.Add(Me.btnOkType)
        Me.TabPage5.Controls.Add(Me.btnExitType)
        Me.TabPage5.Controls.Add(Me.GroupBox14)
        Me.TabPage5.Name = "TabPage5"
        Me.ToolTip1.SetToolTip(Me.TabPage5, resources.GetString("TabPage5.ToolTip"))
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Controls.Add(Me.Label13)
        Me.GroupBox12.Controls.Add(Me.cmbArea)
        Me.GroupBox12.Controls.Add(Me.cmbReplace)
        Me.GroupBox12.Controls.Add(Me.txtRngReplace)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox12, resources.GetString("GroupBox12.ToolTip"))
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        Me.ToolTip1.SetToolTip(Me.Label13, resources.GetString("Label13.ToolTip"))
        '
        'cmbArea
        '
        resources.ApplyResources(Me.cmbArea, "cmbArea")
        Me.cmbArea.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbArea.FormattingEnabled = True
        Me.cmbArea.Items.AddRange(New Object() {resources.GetString("cmbArea.Items"), resources.GetString("cmbArea.Items1")})
        Me.cmbArea.Name = "cmbArea"
        Me.ToolTip1.SetToolTip(Me.cmbArea, resources.GetString("cmbArea.ToolTip"))
        '
        'cmbReplace
        '
        resources.ApplyResources(Me.cmbReplace, "cmbReplace")
        Me.cmbReplace.FormattingEnabled = True
        Me.cmbReplace.Name = "cmbReplace"
        Me.ToolTip1.SetToolTip(Me.cmbReplace, resources.GetString("cmbReplace.ToolTip"))
        '
        'txtRngReplace
        '
        resources.ApplyResources(Me.txtRngReplace, "txtRngReplace")
        Me.txtRngReplace.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.txtRngReplace.AllowOneCell = False
        Me.txtRngReplace.Name = "txtRngReplace"
        Me.txtRngReplace.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.txtRngReplace.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.txtRngReplace, resources.GetString("txtRngReplace.ToolTip"))
        '
        'GroupBox13
        '
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Controls.Add(Me.cbKeyType)
        Me.GroupBox13.Controls.Add(Me.ckStrType)
        Me.GroupBox13.Controls.Add(Me.rbSub)
        Me.GroupBox13.Controls.Add(Me.rbAll)
        Me.GroupBox13.Controls.Add(Me.Panel3)
        Me.GroupBox13.Controls.Add(Me.Label16)
        Me.GroupBox13.Controls.Add(Me.cmbKeyPos)
        Me.GroupBox13.Controls.Add(Me.cmbKeyWord)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox13, resources.GetString("GroupBox13.ToolTip"))
        '
        'cbKeyType
        '
        resources.ApplyResources(Me.cbKeyType, "cbKeyType")
        Me.cbKeyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKeyType.FormattingEnabled = True
        Me.cbKeyType.Items.AddRange(New Object() {resources.GetString("cbKeyType.Items"), resources.GetString("cbKeyType.Items1"), resources.GetString("cbKeyType.Items2"), resources.GetString("cbKeyType.Items3")})
        Me.cbKeyType.Name = "cbKeyType"
        Me.ToolTip1.SetToolTip(Me.cbKeyType, resources.GetString("cbKeyType.ToolTip"))
        '
        'ckStrType
        '
        resources.ApplyResources(Me.ckStrType, "ckStrType")
        Me.ckStrType.Name = "ckStrType"
        Me.ToolTip1.SetToolTip(Me.ckStrType, resources.GetString("ckStrType.ToolTip"))
        Me.ckStrType.UseVisualStyleBackColor = True
        '
        'rbSub
        '
        resources.ApplyResources(Me.rbSub, "rbSub")
        Me.rbSub.Name = "rbSub"
        Me.ToolTip1.SetToolTip(Me.rbSub, resources.GetString("rbSub.ToolTip"))
        Me.rbSub.UseVisualStyleBackColor = True
        '
        'rbAll
        '
        resources.ApplyResources(Me.rbAll, "rbAll")
        Me.rbAll.Checked = True
        Me.rbAll.Name = "rbAll"
        Me.rbAll.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbAll, resources.GetString("rbAll.ToolTip"))
        Me.rbAll.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.Label14)
        Me.Panel3.Controls.Add(Me.nb1)
        Me.Panel3.Controls.Add(Me.Label15)
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'nb1
        '
        resources.ApplyResources(Me.nb1, "nb1")
        Me.nb1.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nb1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nb1.Name = "nb1"
        Me.ToolTip1.SetToolTip(Me.nb1, resources.GetString("nb1.ToolTip"))
        Me.nb1.Value = New Decimal(New Integer() {1, 0, 0, 0})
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
        Me.Label16.Name = "Label16"
        Me.ToolTip1.SetToolTip(Me.Label16, resources.GetString("Label16.ToolTip"))
        '
        'cmbKeyPos
        '
        resources.ApplyResources(Me.cmbKeyPos, "cmbKeyPos")
        Me.cmbKeyPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbKeyPos.FormattingEnabled = True
        Me.cmbKeyPos.Items.AddRange(New Object() {resources.GetString("cmbKeyPos.Items"), resources.GetString("cmbKeyPos.Items1"), resources.GetString("cmbKeyPos.Items2")})
        Me.cmbKeyPos.Name = "cmbKeyPos"
        Me.ToolTip1.SetToolTip(Me.cmbKeyPos, resources.GetString("cmbKeyPos.ToolTip"))
        '
        'cmbKeyWord
        '
        resources.ApplyResources(Me.cmbKeyWord, "cmbKeyWord")
        Me.cmbKeyWord.FormattingEnabled = True
        Me.cmbKeyWord.Name = "cmbKeyWord"
        Me.ToolTip1.SetToolTip(Me.cmbKeyWord, resources.GetString("cmbKeyWord.ToolTip"))
        '
        'btnOkType
        '
        resources.ApplyResources(Me.btnOkType, "btnOkType")
        Me.btnOkType.Name = "btnOkType"
        Me.ToolTip1.SetToolTip(Me.btnOkType, resources.GetString("btnOkType.ToolTip"))
        Me.btnOkType.UseVisualStyleBackColor = True
        '
        'btnExitType
        '
        resources.ApplyResources(Me.btnExitType, "btnExitType")
        Me.btnExitType.Name = "btnExitType"
        Me.ToolTip1.SetToolTip(Me.btnExitType, resources.GetString("btnExitType.ToolTip"))
        Me.btnExitType.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        resources.ApplyResources(Me.GroupBox14, "GroupBox14")
        Me.GroupBox14.Controls.Add(Me.tbRngFindType)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox14, resources.GetString("GroupBox14.ToolTip"))
        '
        'tbRngFindType
        '
        resources.ApplyResources(Me.tbRngFindType, "tbRngFindType")
        Me.tbRngFindType.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngFindType.AllowOneCell = False
        Me.tbRngFindType.Name = "tbRngFindType"
        Me.tbRngFindType.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngFindType.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngFindType, resources.GetString("tbRngFindType.ToolTip"))
        '
        'TabPage4
        '
        resources.ApplyResources(Me.TabPage4, "TabPage4")
        Me.TabPage4.Controls.Add(Me.btnExitPH)
        Me.TabPage4.Controls.Add(Me.btnOkPH)
        Me.TabPage4.Controls.Add(Me.GroupBox10)
        Me.TabPage4.Controls.Add(Me.GroupBox11)
        Me.TabPage4.Name = "TabPage4"
        Me.ToolTip1.SetToolTip(Me.TabPage4, resources.GetString("TabPage4.ToolTip"))
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'btnExitPH
        '
        resources.ApplyResources(Me.btnExitPH, "btnExitPH")
        Me.btnExitPH.Name = "btnExitPH"
        Me.ToolTip1.SetToolTip(Me.btnExitPH, resources.GetString("btnExitPH.ToolTip"))
        Me.btnExitPH.UseVisualStyleBackColor = True
        '
        'btnOkPH
        '
        resources.ApplyResources(Me.btnOkPH, "btnOkPH")
        Me.btnOkPH.Name = "btnOkPH"
        Me.ToolTip1.SetToolTip(Me.btnOkPH, resources.GetString("btnOkPH.ToolTip"))
        Me.btnOkPH.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.nbLen)
        Me.GroupBox10.Controls.Add(Me.nbTail)
        Me.GroupBox10.Controls.Add(Me.nbHead)
        Me.GroupBox10.Controls.Add(Me.cmbLen)
        Me.GroupBox10.Controls.Add(Me.Label7)
        Me.GroupBox10.Controls.Add(Me.txtRplStr)
        Me.GroupBox10.Controls.Add(Me.Label8)
        Me.GroupBox10.Controls.Add(Me.cmbType)
        Me.GroupBox10.Controls.Add(Me.Label9)
        Me.GroupBox10.Controls.Add(Me.rbHide)
        Me.GroupBox10.Controls.Add(Me.rbShow)
        Me.GroupBox10.Controls.Add(Me.Label10)
        Me.GroupBox10.Controls.Add(Me.Label11)
        Me.GroupBox10.Controls.Add(Me.Label12)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox10, resources.GetString("GroupBox10.ToolTip"))
        '
        'nbLen
        '
        resources.ApplyResources(Me.nbLen, "nbLen")
        Me.nbLen.MaxValue = 2000
        Me.nbLen.MinValue = 1
        Me.nbLen.Name = "nbLen"
        Me.ToolTip1.SetToolTip(Me.nbLen, resources.GetString("nbLen.ToolTip"))
        Me.nbLen.Value = 1
        '
        'nbTail
        '
        resources.ApplyResources(Me.nbTail, "nbTail")
        Me.nbTail.MaxValue = 2000
        Me.nbTail.MinValue = 0
        Me.nbTail.Name = "nbTail"
        Me.ToolTip1.SetToolTip(Me.nbTail, resources.GetString("nbTail.ToolTip"))
        Me.nbTail.Value = 1
        '
        'nbHead
        '
        resources.ApplyResources(Me.nbHead, "nbHead")
        Me.nbHead.MaxValue = 2000
        Me.nbHead.MinValue = 0
        Me.nbHead.Name = "nbHead"
        Me.ToolTip1.SetToolTip(Me.nbHead, resources.GetString("nbHead.ToolTip"))
        Me.nbHead.Value = 1
        '
        'cmbLen
        '
        resources.ApplyResources(Me.cmbLen, "cmbLen")
        Me.cmbLen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLen.FormattingEnabled = True
        Me.cmbLen.Items.AddRange(New Object() {resources.GetString("cmbLen.Items"), resources.GetString("cmbLen.Items1")})
        Me.cmbLen.Name = "cmbLen"
        Me.ToolTip1.SetToolTip(Me.cmbLen, resources.GetString("cmbLen.ToolTip"))
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'txtRplStr
        '
        resources.ApplyResources(Me.txtRplStr, "txtRplStr")
        Me.txtRplStr.Name = "txtRplStr"
        Me.ToolTip1.SetToolTip(Me.txtRplStr, resources.GetString("txtRplStr.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'cmbType
        '
        resources.ApplyResources(Me.cmbType, "cmbType")
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Items.AddRange(New Object() {resources.GetString("cmbType.Items"), resources.GetString("cmbType.Items1"), resources.GetString("cmbType.Items2"), resources.GetString("cmbType.Items3")})
        Me.cmbType.Name = "cmbType"
        Me.ToolTip1.SetToolTip(Me.cmbType, resources.GetString("cmbType.ToolTip"))
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'rbHide
        '
        resources.ApplyResources(Me.rbHide, "rbHide")
        Me.rbHide.Name = "rbHide"
        Me.ToolTip1.SetToolTip(Me.rbHide, resources.GetString("rbHide.ToolTip"))
        Me.rbHide.UseVisualStyleBackColor = True
        '
        'rbShow
        '
        resources.ApplyResources(Me.rbShow, "rbShow")
        Me.rbShow.Checked = True
        Me.rbShow.Name = "rbShow"
        Me.rbShow.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbShow, resources.GetString("rbShow.ToolTip"))
        Me.rbShow.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'GroupBox11
        '
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Controls.Add(Me.tbRngPH)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox11, resources.GetString("GroupBox11.ToolTip"))
        '
        'tbRngPH
        '
        resources.ApplyResources(Me.tbRngPH, "tbRngPH")
        Me.tbRngPH.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngPH.AllowOneCell = False
        Me.tbRngPH.Name = "tbRngPH"
        Me.tbRngPH.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngPH.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngPH, resources.GetString("tbRngPH.ToolTip"))
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.llDeleteCR)
        Me.TabPage3.Controls.Add(Me.llFixLineBreaks)
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.btnExitSpace)
        Me.TabPage3.Controls.Add(Me.btnOkSpace)
        Me.TabPage3.Name = "TabPage3"
        Me.ToolTip1.SetToolTip(Me.TabPage3, resources.GetString("TabPage3.ToolTip"))
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.tbRngSpace)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox7, resources.GetString("GroupBox7.ToolTip"))
        '
        'tbRngSpace
        '
        resources.ApplyResources(Me.tbRngSpace, "tbRngSpace")
        Me.tbRngSpace.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngSpace.AllowOneCell = False
        Me.tbRngSpace.Name = "tbRngSpace"
        Me.tbRngSpace.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngSpace.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngSpace, resources.GetString("tbRngSpace.ToolTip"))
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.PictureInfo4)
        Me.GroupBox8.Controls.Add(Me.ckMulBlankMode)
        Me.GroupBox8.Controls.Add(Me.rdNextLineToBlank)
        Me.GroupBox8.Controls.Add(Me.rdBlankToNextLine)
        Me.GroupBox8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox8, resources.GetString("GroupBox8.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'PictureInfo4
        '
        resources.ApplyResources(Me.PictureInfo4, "PictureInfo4")
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo4, resources.GetString("PictureInfo4.ToolTip"))
        '
        'ckMulBlankMode
        '
        resources.ApplyResources(Me.ckMulBlankMode, "ckMulBlankMode")
        Me.ckMulBlankMode.Checked = True
        Me.ckMulBlankMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckMulBlankMode.Name = "ckMulBlankMode"
        Me.ToolTip1.SetToolTip(Me.ckMulBlankMode, resources.GetString("ckMulBlankMode.ToolTip"))
        Me.ckMulBlankMode.UseVisualStyleBackColor = True
        '
        'rdNextLineToBlank
        '
        resources.ApplyResources(Me.rdNextLineToBlank, "rdNextLineToBlank")
        Me.rdNextLineToBlank.Name = "rdNextLineToBlank"
        Me.ToolTip1.SetToolTip(Me.rdNextLineToBlank, resources.GetString("rdNextLineToBlank.ToolTip"))
        Me.rdNextLineToBlank.UseVisualStyleBackColor = True
        '
        'rdBlankToNextLine
        '
        resources.ApplyResources(Me.rdBlankToNextLine, "rdBlankToNextLine")
        Me.rdBlankToNextLine.Checked = True
        Me.rdBlankToNextLine.Name = "rdBlankToNextLine"
        Me.rdBlankToNextLine.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rdBlankToNextLine, resources.GetString("rdBlankToNextLine.ToolTip"))
        Me.rdBlankToNextLine.UseVisualStyleBackColor = True
        '
        'btnExitSpace
        '
        resources.ApplyResources(Me.btnExitSpace, "btnExitSpace")
        Me.btnExitSpace.Name = "btnExitSpace"
        Me.ToolTip1.SetToolTip(Me.btnExitSpace, resources.GetString("btnExitSpace.ToolTip"))
        Me.btnExitSpace.UseVisualStyleBackColor = True
        '
        'btnOkSpace
        '
        resources.ApplyResources(Me.btnOkSpace, "btnOkSpace")
        Me.btnOkSpace.Name = "btnOkSpace"
        Me.ToolTip1.SetToolTip(Me.btnOkSpace, resources.GetString("btnOkSpace.ToolTip"))
        Me.btnOkSpace.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.btnExitSpecial)
        Me.TabPage2.Controls.Add(Me.btnOkSpecial)
        Me.TabPage2.Name = "TabPage2"
        Me.ToolTip1.SetToolTip(Me.TabPage2, resources.GetString("TabPage2.ToolTip"))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.tbRngSpecial)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox5, resources.GetString("GroupBox5.ToolTip"))
        '
        'tbRngSpecial
        '
        resources.ApplyResources(Me.tbRngSpecial, "tbRngSpecial")
        Me.tbRngSpecial.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngSpecial.AllowOneCell = False
        Me.tbRngSpecial.Name = "tbRngSpecial"
        Me.tbRngSpecial.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngSpecial.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngSpecial, resources.GetString("tbRngSpecial.ToolTip"))
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.GroupBox22)
        Me.GroupBox6.Controls.Add(Me.GroupBox21)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.PictureInfo3)
        Me.GroupBox6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox6, resources.GetString("GroupBox6.ToolTip"))
        '
        'GroupBox22
        '
        resources.ApplyResources(Me.GroupBox22, "GroupBox22")
        Me.GroupBox22.Controls.Add(Me.lblCount2)
        Me.GroupBox22.Controls.Add(Me.ToolStrip2)
        Me.GroupBox22.Controls.Add(Me.rtbReplaceText)
        Me.GroupBox22.Controls.Add(Me.rbRLf)
        Me.GroupBox22.Controls.Add(Me.rbROther)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox22, resources.GetString("GroupBox22.ToolTip"))
        '
        'lblCount2
        '
        resources.ApplyResources(Me.lblCount2, "lblCount2")
        Me.lblCount2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount2.Name = "lblCount2"
        Me.ToolTip1.SetToolTip(Me.lblCount2, resources.GetString("lblCount2.ToolTip"))
        '
        'ToolStrip2
        '
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton2})
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolTip1.SetToolTip(Me.ToolStrip2, resources.GetString("ToolStrip2.ToolTip"))
        '
        'ToolStripDropDownButton2
        '
        resources.ApplyResources(Me.ToolStripDropDownButton2, "ToolStripDropDownButton2")
        Me.ToolStripDropDownButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator2, Me.ToolStripMenuItem4})
        Me.ToolStripDropDownButton2.Image = My.Resources.Resources.angle_down_14px
        Me.ToolStripDropDownButton2.Name = "ToolStripDropDownButton2"
        '
        'ToolStripMenuItem1
        '
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        '
        'ToolStripSeparator2
        '
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'ToolStripMenuItem4
        '
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        '
        'rtbReplaceText
        '
        resources.ApplyResources(Me.rtbReplaceText, "rtbReplaceText")
        Me.rtbReplaceText.Name = "rtbReplaceText"
        Me.ToolTip1.SetToolTip(Me.rtbReplaceText, resources.GetString("rtbReplaceText.ToolTip"))
        '
        'rbRLf
        '
        resources.ApplyResources(Me.rbRLf, "rbRLf")
        Me.rbRLf.Name = "rbRLf"
        Me.ToolTip1.SetToolTip(Me.rbRLf, resources.GetString("rbRLf.ToolTip"))
        Me.rbRLf.UseVisualStyleBackColor = True
        '
        'rbROther
        '
        resources.ApplyResources(Me.rbROther, "rbROther")
        Me.rbROther.Checked = True
        Me.rbROther.Name = "rbROther"
        Me.rbROther.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbROther, resources.GetString("rbROther.ToolTip"))
        Me.rbROther.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        resources.ApplyResources(Me.GroupBox21, "GroupBox21")
        Me.GroupBox21.Controls.Add(Me.lblCount1)
        Me.GroupBox21.Controls.Add(Me.ToolStrip1)
        Me.GroupBox21.Controls.Add(Me.rtbTargetText)
        Me.GroupBox21.Controls.Add(Me.rbTStar)
        Me.GroupBox21.Controls.Add(Me.rbTWave)
        Me.GroupBox21.Controls.Add(Me.rbTLf)
        Me.GroupBox21.Controls.Add(Me.rbTOther)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox21, resources.GetString("GroupBox21.ToolTip"))
        '
        'lblCount1
        '
        resources.ApplyResources(Me.lblCount1, "lblCount1")
        Me.lblCount1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCount1.Name = "lblCount1"
        Me.ToolTip1.SetToolTip(Me.lblCount1, resources.GetString("lblCount1.ToolTip"))
        '
        'ToolStrip1
        '
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolTip1.SetToolTip(Me.ToolStrip1, resources.GetString("ToolStrip1.ToolTip"))
        '
        'ToolStripDropDownButton1
        '
        resources.ApplyResources(Me.ToolStripDropDownButton1, "ToolStripDropDownButton1")
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TsEnterCharMenuItem, Me.TsAsteriskMenuItem, Me.TsTildeMenuItem, Me.ToolStripSeparator3, Me.TsCharMenuItem})
        Me.ToolStripDropDownButton1.Image = My.Resources.Resources.angle_down_14px
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        '
        'TsEnterCharMenuItem
        '
        resources.ApplyResources(Me.TsEnterCharMenuItem, "TsEnterCharMenuItem")
        Me.TsEnterCharMenuItem.Name = "TsEnterCharMenuItem"
        '
        'TsAsteriskMenuItem
        '
        resources.ApplyResources(Me.TsAsteriskMenuItem, "TsAsteriskMenuItem")
        Me.TsAsteriskMenuItem.Name = "TsAsteriskMenuItem"
        '
        'TsTildeMenuItem
        '
        resources.ApplyResources(Me.TsTildeMenuItem, "TsTildeMenuItem")
        Me.TsTildeMenuItem.Name = "TsTildeMenuItem"
        '
        'ToolStripSeparator3
        '
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        '
        'TsCharMenuItem
        '
        resources.ApplyResources(Me.TsCharMenuItem, "TsCharMenuItem")
        Me.TsCharMenuItem.Name = "TsCharMenuItem"
        '
        'rtbTargetText
        '
        resources.ApplyResources(Me.rtbTargetText, "rtbTargetText")
        Me.rtbTargetText.Name = "rtbTargetText"
        Me.ToolTip1.SetToolTip(Me.rtbTargetText, resources.GetString("rtbTargetText.ToolTip"))
        '
        'rbTStar
        '
        resources.ApplyResources(Me.rbTStar, "rbTStar")
        Me.rbTStar.Checked = True
        Me.rbTStar.Name = "rbTStar"
        Me.rbTStar.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rbTStar, resources.GetString("rbTStar.ToolTip"))
        Me.rbTStar.UseVisualStyleBackColor = True
        '
        'rbTWave
        '
        resources.ApplyResources(Me.rbTWave, "rbTWave")
        Me.rbTWave.Name = "rbTWave"
        Me.ToolTip1.SetToolTip(Me.rbTWave, resources.GetString("rbTWave.ToolTip"))
        Me.rbTWave.UseVisualStyleBackColor = True
        '
        'rbTLf
        '
        resources.ApplyResources(Me.rbTLf, "rbTLf")
        Me.rbTLf.Name = "rbTLf"
        Me.ToolTip1.SetToolTip(Me.rbTLf, resources.GetString("rbTLf.ToolTip"))
        Me.rbTLf.UseVisualStyleBackColor = True
        '
        'rbTOther
        '
        resources.ApplyResources(Me.rbTOther, "rbTOther")
        Me.rbTOther.Name = "rbTOther"
        Me.ToolTip1.SetToolTip(Me.rbTOther, resources.GetString("rbTOther.ToolTip"))
        Me.rbTOther.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Name = "Label3"
        Me.ToolTip1.SetToolTip(Me.Label3, resources.GetString("Label3.ToolTip"))
        '
        'PictureInfo3
        '
        resources.ApplyResources(Me.PictureInfo3, "PictureInfo3")
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo3, resources.GetString("PictureInfo3.ToolTip"))
        '
        'btnExitSpecial
        '
        resources.ApplyResources(Me.btnExitSpecial, "btnExitSpecial")
        Me.btnExitSpecial.Name = "btnExitSpecial"
        Me.ToolTip1.SetToolTip(Me.btnExitSpecial, resources.GetString("btnExitSpecial.ToolTip"))
        Me.btnExitSpecial.UseVisualStyleBackColor = True
        '
        'btnOkSpecial
        '
        resources.ApplyResources(Me.btnOkSpecial, "btnOkSpecial")
        Me.btnOkSpecial.Name = "btnOkSpecial"
        Me.ToolTip1.SetToolTip(Me.btnOkSpecial, resources.GetString("btnOkSpecial.ToolTip"))
        Me.btnOkSpecial.UseVisualStyleBackColor = True
        '
        'miniToolStrip
        '
        resources.ApplyResources(Me.miniToolStrip, "miniToolStrip")
        Me.miniToolStrip.AccessibleRole = System.Windows.Forms.AccessibleRole.ButtonDropDown
        Me.miniToolStrip.CanOverflow = False
        Me.miniToolStrip.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.miniToolStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.miniToolStrip.Name = "miniToolStrip"
        Me.ToolTip1.SetToolTip(Me.miniToolStrip, resources.GetString("miniToolStrip.ToolTip"))
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.btnExitCustom)
        Me.TabPage1.Controls.Add(Me.btnOkCustom)
        Me.TabPage1.Name = "TabPage1"
        Me.ToolTip1.SetToolTip(Me.TabPage1, resources.GetString("TabPage1.ToolTip"))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.tbRngCustom)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        '
        'tbRngCustom
        '
        resources.ApplyResources(Me.tbRngCustom, "tbRngCustom")
        Me.tbRngCustom.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngCustom.AllowOneCell = False
        Me.tbRngCustom.Name = "tbRngCustom"
        Me.tbRngCustom.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngCustom.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngCustom, resources.GetString("tbRngCustom.ToolTip"))
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.dgReplace)
        Me.GroupBox4.Controls.Add(Me.btnClear)
        Me.GroupBox4.Controls.Add(Me.btnAdd)
        Me.GroupBox4.Controls.Add(Me.ckReplaceFont)
        Me.GroupBox4.Controls.Add(Me.tbRngNewCus)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.tbRngOriginalCus)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.PictureInfo2)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
        '
        'dgReplace
        '
        resources.ApplyResources(Me.dgReplace, "dgReplace")
        Me.dgReplace.BackgroundColor = System.Drawing.Color.White
        Me.dgReplace.CausesValidation = False
        Me.dgReplace.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgReplace.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColSrc, Me.ColReplace, Me.ColDel})
        Me.dgReplace.MultiSelect = False
        Me.dgReplace.Name = "dgReplace"
        Me.dgReplace.RowHeadersVisible = False
        Me.dgReplace.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgReplace.RowTemplate.Height = 23
        Me.dgReplace.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ToolTip1.SetToolTip(Me.dgReplace, resources.GetString("dgReplace.ToolTip"))
        '
        'btnClear
        '
        resources.ApplyResources(Me.btnClear, "btnClear")
        Me.btnClear.Name = "btnClear"
        Me.ToolTip1.SetToolTip(Me.btnClear, resources.GetString("btnClear.ToolTip"))
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Name = "btnAdd"
        Me.ToolTip1.SetToolTip(Me.btnAdd, resources.GetString("btnAdd.ToolTip"))
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'ckReplaceFont
        '
        resources.ApplyResources(Me.ckReplaceFont, "ckReplaceFont")
        Me.ckReplaceFont.Name = "ckReplaceFont"
        Me.ToolTip1.SetToolTip(Me.ckReplaceFont, resources.GetString("ckReplaceFont.ToolTip"))
        Me.ckReplaceFont.UseVisualStyleBackColor = True
        '
        'tbRngNewCus
        '
        resources.ApplyResources(Me.tbRngNewCus, "tbRngNewCus")
        Me.tbRngNewCus.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngNewCus.AllowOneCell = False
        Me.tbRngNewCus.Name = "tbRngNewCus"
        Me.tbRngNewCus.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngNewCus.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngNewCus, resources.GetString("tbRngNewCus.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'tbRngOriginalCus
        '
        resources.ApplyResources(Me.tbRngOriginalCus, "tbRngOriginalCus")
        Me.tbRngOriginalCus.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.tbRngOriginalCus.AllowOneCell = False
        Me.tbRngOriginalCus.Name = "tbRngOriginalCus"
        Me.tbRngOriginalCus.Prompt = My.Resources.Resources.STR_PROMPT_SELECT
        Me.tbRngOriginalCus.Title = My.Resources.Resources.STR_TITLE_SELECT
        Me.ToolTip1.SetToolTip(Me.tbRngOriginalCus, resources.GetString("tbRngOriginalCus.ToolTip"))
        '
        'PictureInfo2
        '
        resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo2, resources.GetString("PictureInfo2.ToolTip"))
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label17.Name = "Label17"
        Me.ToolTip1.SetToolTip(Me.Label17, resources.GetString("Label17.ToolTip"))
        '
        'btnExitCustom
        '
        resources.ApplyResources(Me.btnExitCustom, "btnExitCustom")
        Me.btnExitCustom.Name = "btnExitCustom"
        Me.ToolTip1.SetToolTip(Me.btnExitCustom, resources.GetString("btnExitCustom.ToolTip"))
        Me.btnExitCustom.UseVisualStyleBackColor = True
        '
        'btnOkCustom
        '
        resources.ApplyResources(Me.btnOkCustom, "btnOkCustom")
        Me.btnOkCustom.Name = "btnOkCustom"
        Me.ToolTip1.SetToolTip(Me.btnOkCustom, resources.GetString("btnOkCustom.ToolTip"))
        Me.btnOkCustom.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'ColSrc
        '
        resources.ApplyResources(Me.ColSrc, "ColSrc")
        Me.ColSrc.Name = "ColSrc"
        Me.ColSrc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColReplace
        '
        resources.ApplyResources(Me.ColReplace, "ColReplace")
        Me.ColReplace.Name = "ColReplace"
        Me.ColReplace.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ColDel
        '
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.NullValue = CType(resources.GetObject("DataGridViewCellStyle21.NullValue"), Object)
        Me.ColDel.DefaultCellStyle = DataGridViewCellStyle21
        resources.ApplyResources(Me.ColDel, "ColDel")
        Me.ColDel.Name = "ColDel"
        Me.ColDel.Text = My.Resources.Resources.STR_DELETE
        '
        'TextReplace_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox9)
        Me.Name = "TextReplace_Form"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.pSample.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.nb1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox14.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.dgReplace, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
