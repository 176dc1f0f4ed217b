Namespace VelnoMex
Partial Class GetTargetText_Form
    Inherits VelnoMex.Component.MyForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GetTargetText_Form))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtRngFont = New VelnoMex.Component.Textbox_rng()
        Me.btnFontClose = New System.Windows.Forms.Button()
        Me.btnFontOk = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.HelpButtonB1 = New VelnoMex.Component.HelpButtonB()
        Me.pSample = New System.Windows.Forms.Panel()
        Me.rtBox2 = New System.Windows.Forms.RichTextBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.rtBox1 = New System.Windows.Forms.RichTextBox()
        Me.PicBoxFont = New System.Windows.Forms.PictureBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbXia = New System.Windows.Forms.ComboBox()
        Me.cmbShang = New System.Windows.Forms.ComboBox()
        Me.cmbStrigt = New System.Windows.Forms.ComboBox()
        Me.cmbItalic = New System.Windows.Forms.ComboBox()
        Me.cmbBold = New System.Windows.Forms.ComboBox()
        Me.PanelColor = New System.Windows.Forms.Panel()
        Me.ckOtherColor = New System.Windows.Forms.CheckBox()
        Me.lblC1 = New System.Windows.Forms.Label()
        Me.cmbFontFamily = New System.Windows.Forms.ComboBox()
        Me.nbFontSize = New System.Windows.Forms.NumericUpDown()
        Me.ckXia = New System.Windows.Forms.CheckBox()
        Me.ckShang = New System.Windows.Forms.CheckBox()
        Me.ckStrigt = New System.Windows.Forms.CheckBox()
        Me.ckFontSize = New System.Windows.Forms.CheckBox()
        Me.ckFontName = New System.Windows.Forms.CheckBox()
        Me.ckItalic = New System.Windows.Forms.CheckBox()
        Me.ckBold = New System.Windows.Forms.CheckBox()
        Me.ckFontColor = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSepor4 = New System.Windows.Forms.ComboBox()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tpType = New System.Windows.Forms.TabPage()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.cmbType1 = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nb1 = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmbDir1 = New System.Windows.Forms.ComboBox()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtTypeRng = New VelnoMex.Component.Textbox_rng()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnTypeClose = New System.Windows.Forms.Button()
        Me.ckSign12 = New System.Windows.Forms.CheckBox()
        Me.btnTypeOk = New System.Windows.Forms.Button()
        Me.cmbSign1 = New System.Windows.Forms.ComboBox()
        Me.ckSign11 = New System.Windows.Forms.CheckBox()
        Me.tpType1 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cmbDirE2 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTypeE2 = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nbE2 = New System.Windows.Forms.NumericUpDown()
        Me.cmbDirE1 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cmbTypeE1 = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nbE1 = New System.Windows.Forms.NumericUpDown()
        Me.rdE2 = New System.Windows.Forms.RadioButton()
        Me.rdE1 = New System.Windows.Forms.RadioButton()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ckSign22 = New System.Windows.Forms.CheckBox()
        Me.cmbSign2 = New System.Windows.Forms.ComboBox()
        Me.ckSign21 = New System.Windows.Forms.CheckBox()
        Me.ckEnd2 = New System.Windows.Forms.CheckBox()
        Me.ckPre2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cmbDirS2 = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmbTypeS2 = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nbS2 = New System.Windows.Forms.NumericUpDown()
        Me.cmbDirS1 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmbTypeS1 = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nbS1 = New System.Windows.Forms.NumericUpDown()
        Me.rdS1 = New System.Windows.Forms.RadioButton()
        Me.rdS2 = New System.Windows.Forms.RadioButton()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.txtRngType2 = New VelnoMex.Component.Textbox_rng()
        Me.btnTypeClose2 = New System.Windows.Forms.Button()
        Me.btnTypeOk1 = New System.Windows.Forms.Button()
        Me.tpSeparator = New System.Windows.Forms.TabPage()
        Me.cmbSepor3 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ckEnd3 = New System.Windows.Forms.CheckBox()
        Me.ckPre3 = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.txtEnd = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.nbEndNo = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.nbStartNo = New System.Windows.Forms.NumericUpDown()
        Me.txtStart = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtRngSep = New VelnoMex.Component.Textbox_rng()
        Me.btnSepClose = New System.Windows.Forms.Button()
        Me.btnSepOk = New System.Windows.Forms.Button()
        Me.tpFont = New System.Windows.Forms.TabPage()
        Me.tpKey = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.txtRngKey = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.cbSepor5 = New System.Windows.Forms.ComboBox()
        Me.txtRngFindKey = New VelnoMex.Component.Textbox_rng()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnCloseKey = New System.Windows.Forms.Button()
        Me.btnKeyOk = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pSample.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxFont, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.PanelColor.SuspendLayout()
        CType(Me.nbFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain.SuspendLayout()
        Me.tpType.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.tpType1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.nbE2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbE1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nbS2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbS1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.tpSeparator.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.nbEndNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        CType(Me.nbStartNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.tpFont.SuspendLayout()
        Me.tpKey.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtRngFont)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'txtRngFont
        '
        Me.txtRngFont.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.txtRngFont.AllowOneCell = False
        resources.ApplyResources(Me.txtRngFont, "txtRngFont")
        Me.txtRngFont.Name = "txtRngFont"
        Me.txtRngFont.Prompt = "点击信息按钮,再点击Excel单元格,选择区域确定地址;或手工录入单元格地址,比如A1,B8:D9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "留空则对Excel整个工作表执行"
        Me.txtRngFont.Title = "来源范围/单元格区域"
        '
        'btnFontClose
        '
        resources.ApplyResources(Me.btnFontClose, "btnFontClose")
        Me.btnFontClose.Name = "btnFontClose"
        Me.btnFontClose.UseVisualStyleBackColor = True
        '
        'btnFontOk
        '
        resources.ApplyResources(Me.btnFontOk, "btnFontOk")
        Me.btnFontOk.Name = "btnFontOk"
        Me.btnFontOk.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.HelpButtonB1)
        Me.GroupBox3.Controls.Add(Me.pSample)
        Me.GroupBox3.Controls.Add(Me.PicBoxFont)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'HelpButtonB1
        '
        Me.HelpButtonB1.BackColor = System.Drawing.Color.White
        Me.HelpButtonB1.ButtonText = "使用帮助"
        resources.ApplyResources(Me.HelpButtonB1, "HelpButtonB1")
        Me.HelpButtonB1.ItemApplyWorkSheetsVisible = False
        Me.HelpButtonB1.ItemCloseAllFormVisible = True
        Me.HelpButtonB1.ItemHeightFactor = 1.5R
        Me.HelpButtonB1.ItemHelpVisible = True
        Me.HelpButtonB1.ItemSaveUserInfoVisible = False
        Me.HelpButtonB1.ItemScoreVisible = False
        Me.HelpButtonB1.ItemUseFormulaVisible = False
        Me.HelpButtonB1.Name = "HelpButtonB1"
        '
        'pSample
        '
        Me.pSample.BackColor = System.Drawing.Color.White
        Me.pSample.Controls.Add(Me.rtBox2)
        Me.pSample.Controls.Add(Me.PictureBox2)
        Me.pSample.Controls.Add(Me.rtBox1)
        resources.ApplyResources(Me.pSample, "pSample")
        Me.pSample.Name = "pSample"
        '
        'rtBox2
        '
        Me.rtBox2.BackColor = System.Drawing.Color.White
        Me.rtBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.rtBox2, "rtBox2")
        Me.rtBox2.Name = "rtBox2"
        Me.rtBox2.ReadOnly = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.My.Resources.Resources.ToEn
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'rtBox1
        '
        Me.rtBox1.BackColor = System.Drawing.Color.White
        Me.rtBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.rtBox1, "rtBox1")
        Me.rtBox1.Name = "rtBox1"
        Me.rtBox1.ReadOnly = True
        '
        'PicBoxFont
        '
        Me.PicBoxFont.BackColor = System.Drawing.Color.White
        Me.PicBoxFont.Image = Global.My.Resources.Resources.Word
        Me.PicBoxFont.InitialImage = Global.My.Resources.Resources.Word
        resources.ApplyResources(Me.PicBoxFont, "PicBoxFont")
        Me.PicBoxFont.Name = "PicBoxFont"
        Me.PicBoxFont.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbXia)
        Me.GroupBox2.Controls.Add(Me.cmbShang)
        Me.GroupBox2.Controls.Add(Me.cmbStrigt)
        Me.GroupBox2.Controls.Add(Me.cmbItalic)
        Me.GroupBox2.Controls.Add(Me.cmbBold)
        Me.GroupBox2.Controls.Add(Me.PanelColor)
        Me.GroupBox2.Controls.Add(Me.cmbFontFamily)
        Me.GroupBox2.Controls.Add(Me.nbFontSize)
        Me.GroupBox2.Controls.Add(Me.ckXia)
        Me.GroupBox2.Controls.Add(Me.ckShang)
        Me.GroupBox2.Controls.Add(Me.ckStrigt)
        Me.GroupBox2.Controls.Add(Me.ckFontSize)
        Me.GroupBox2.Controls.Add(Me.ckFontName)
        Me.GroupBox2.Controls.Add(Me.ckItalic)
        Me.GroupBox2.Controls.Add(Me.ckBold)
        Me.GroupBox2.Controls.Add(Me.ckFontColor)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'cmbXia
        '
        Me.cmbXia.FormattingEnabled = True
        resources.ApplyResources(Me.cmbXia, "cmbXia")
        Me.cmbXia.Name = "cmbXia"
        '
        'cmbShang
        '
        Me.cmbShang.FormattingEnabled = True
        resources.ApplyResources(Me.cmbShang, "cmbShang")
        Me.cmbShang.Name = "cmbShang"
        '
        'cmbStrigt
        '
        Me.cmbStrigt.FormattingEnabled = True
        resources.ApplyResources(Me.cmbStrigt, "cmbStrigt")
        Me.cmbStrigt.Name = "cmbStrigt"
        '
        'cmbItalic
        '
        Me.cmbItalic.FormattingEnabled = True
        resources.ApplyResources(Me.cmbItalic, "cmbItalic")
        Me.cmbItalic.Name = "cmbItalic"
        '
        'cmbBold
        '
        Me.cmbBold.FormattingEnabled = True
        resources.ApplyResources(Me.cmbBold, "cmbBold")
        Me.cmbBold.Name = "cmbBold"
        '
        'PanelColor
        '
        Me.PanelColor.Controls.Add(Me.ckOtherColor)
        Me.PanelColor.Controls.Add(Me.lblC1)
        resources.ApplyResources(Me.PanelColor, "PanelColor")
        Me.PanelColor.Name = "PanelColor"
        '
        'ckOtherColor
        '
        resources.ApplyResources(Me.ckOtherColor, "ckOtherColor")
        Me.ckOtherColor.Name = "ckOtherColor"
        Me.ToolTip1.SetToolTip(Me.ckOtherColor, resources.GetString("ckOtherColor.ToolTip"))
        Me.ckOtherColor.UseVisualStyleBackColor = True
        '
        'lblC1
        '
        Me.lblC1.BackColor = System.Drawing.Color.Black
        Me.lblC1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.lblC1, "lblC1")
        Me.lblC1.Name = "lblC1"
        '
        'cmbFontFamily
        '
        Me.cmbFontFamily.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFontFamily.FormattingEnabled = True
        resources.ApplyResources(Me.cmbFontFamily, "cmbFontFamily")
        Me.cmbFontFamily.Name = "cmbFontFamily"
        '
        'nbFontSize
        '
        resources.ApplyResources(Me.nbFontSize, "nbFontSize")
        Me.nbFontSize.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbFontSize.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.nbFontSize.Name = "nbFontSize"
        Me.nbFontSize.Value = New Decimal(New Integer() {11, 0, 0, 0})
        '
        'ckXia
        '
        resources.ApplyResources(Me.ckXia, "ckXia")
        Me.ckXia.Name = "ckXia"
        Me.ckXia.UseVisualStyleBackColor = True
        '
        'ckShang
        '
        resources.ApplyResources(Me.ckShang, "ckShang")
        Me.ckShang.Name = "ckShang"
        Me.ckShang.UseVisualStyleBackColor = True
        '
        'ckStrigt
        '
        resources.ApplyResources(Me.ckStrigt, "ckStrigt")
        Me.ckStrigt.Name = "ckStrigt"
        Me.ckStrigt.UseVisualStyleBackColor = True
        '
        'ckFontSize
        '
        resources.ApplyResources(Me.ckFontSize, "ckFontSize")
        Me.ckFontSize.Name = "ckFontSize"
        Me.ckFontSize.UseVisualStyleBackColor = True
        '
        'ckFontName
        '
        resources.ApplyResources(Me.ckFontName, "ckFontName")
        Me.ckFontName.Name = "ckFontName"
        Me.ckFontName.UseVisualStyleBackColor = True
        '
        'ckItalic
        '
        resources.ApplyResources(Me.ckItalic, "ckItalic")
        Me.ckItalic.Name = "ckItalic"
        Me.ckItalic.UseVisualStyleBackColor = True
        '
        'ckBold
        '
        resources.ApplyResources(Me.ckBold, "ckBold")
        Me.ckBold.Name = "ckBold"
        Me.ckBold.UseVisualStyleBackColor = True
        '
        'ckFontColor
        '
        resources.ApplyResources(Me.ckFontColor, "ckFontColor")
        Me.ckFontColor.Name = "ckFontColor"
        Me.ckFontColor.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cmbSepor4
        '
        Me.cmbSepor4.FormattingEnabled = True
        Me.cmbSepor4.Items.AddRange(New Object() {resources.GetString("cmbSepor4.Items"), resources.GetString("cmbSepor4.Items1"), resources.GetString("cmbSepor4.Items2")})
        resources.ApplyResources(Me.cmbSepor4, "cmbSepor4")
        Me.cmbSepor4.Name = "cmbSepor4"
        '
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.tpType)
        Me.tabMain.Controls.Add(Me.tpType1)
        Me.tabMain.Controls.Add(Me.tpSeparator)
        Me.tabMain.Controls.Add(Me.tpFont)
        Me.tabMain.Controls.Add(Me.tpKey)
        resources.ApplyResources(Me.tabMain, "tabMain")
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        '
        'tpType
        '
        Me.tpType.Controls.Add(Me.Label6)
        Me.tpType.Controls.Add(Me.GroupBox5)
        Me.tpType.Controls.Add(Me.PictureInfo1)
        Me.tpType.Controls.Add(Me.GroupBox4)
        Me.tpType.Controls.Add(Me.Label5)
        Me.tpType.Controls.Add(Me.btnTypeClose)
        Me.tpType.Controls.Add(Me.ckSign12)
        Me.tpType.Controls.Add(Me.btnTypeOk)
        Me.tpType.Controls.Add(Me.cmbSign1)
        Me.tpType.Controls.Add(Me.ckSign11)
        resources.ApplyResources(Me.tpType, "tpType")
        Me.tpType.Name = "tpType"
        Me.tpType.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Name = "Label6"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmbType1)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.nb1)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.cmbDir1)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'cmbType1
        '
        Me.cmbType1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType1.FormattingEnabled = True
        Me.cmbType1.Items.AddRange(New Object() {resources.GetString("cmbType1.Items"), resources.GetString("cmbType1.Items1")})
        resources.ApplyResources(Me.cmbType1, "cmbType1")
        Me.cmbType1.Name = "cmbType1"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'nb1
        '
        resources.ApplyResources(Me.nb1, "nb1")
        Me.nb1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nb1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nb1.Name = "nb1"
        Me.nb1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'cmbDir1
        '
        Me.cmbDir1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDir1.FormattingEnabled = True
        Me.cmbDir1.Items.AddRange(New Object() {resources.GetString("cmbDir1.Items"), resources.GetString("cmbDir1.Items1")})
        resources.ApplyResources(Me.cmbDir1, "cmbDir1")
        Me.cmbDir1.Name = "cmbDir1"
        '
        'PictureInfo1
        '
        resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtTypeRng)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'txtTypeRng
        '
        Me.txtTypeRng.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.txtTypeRng.AllowOneCell = False
        resources.ApplyResources(Me.txtTypeRng, "txtTypeRng")
        Me.txtTypeRng.Name = "txtTypeRng"
        Me.txtTypeRng.Prompt = "点击信息按钮,再点击Excel单元格,选择区域确定地址;或手工录入单元格地址,比如A1,B8:D9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "留空则对Excel整个工作表执行"
        Me.txtTypeRng.Title = "来源范围/单元格区域"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'btnTypeClose
        '
        resources.ApplyResources(Me.btnTypeClose, "btnTypeClose")
        Me.btnTypeClose.Name = "btnTypeClose"
        Me.btnTypeClose.UseVisualStyleBackColor = True
        '
        'ckSign12
        '
        resources.ApplyResources(Me.ckSign12, "ckSign12")
        Me.ckSign12.Name = "ckSign12"
        Me.ckSign12.UseVisualStyleBackColor = True
        '
        'btnTypeOk
        '
        resources.ApplyResources(Me.btnTypeOk, "btnTypeOk")
        Me.btnTypeOk.Name = "btnTypeOk"
        Me.btnTypeOk.UseVisualStyleBackColor = True
        '
        'cmbSign1
        '
        Me.cmbSign1.FormattingEnabled = True
        Me.cmbSign1.Items.AddRange(New Object() {resources.GetString("cmbSign1.Items")})
        resources.ApplyResources(Me.cmbSign1, "cmbSign1")
        Me.cmbSign1.Name = "cmbSign1"
        '
        'ckSign11
        '
        resources.ApplyResources(Me.ckSign11, "ckSign11")
        Me.ckSign11.Checked = True
        Me.ckSign11.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckSign11.Name = "ckSign11"
        Me.ckSign11.UseVisualStyleBackColor = True
        '
        'tpType1
        '
        Me.tpType1.Controls.Add(Me.GroupBox8)
        Me.tpType1.Controls.Add(Me.Label10)
        Me.tpType1.Controls.Add(Me.PictureInfo2)
        Me.tpType1.Controls.Add(Me.Label11)
        Me.tpType1.Controls.Add(Me.ckSign22)
        Me.tpType1.Controls.Add(Me.cmbSign2)
        Me.tpType1.Controls.Add(Me.ckSign21)
        Me.tpType1.Controls.Add(Me.ckEnd2)
        Me.tpType1.Controls.Add(Me.ckPre2)
        Me.tpType1.Controls.Add(Me.GroupBox6)
        Me.tpType1.Controls.Add(Me.GroupBox7)
        Me.tpType1.Controls.Add(Me.btnTypeClose2)
        Me.tpType1.Controls.Add(Me.btnTypeOk1)
        resources.ApplyResources(Me.tpType1, "tpType1")
        Me.tpType1.Name = "tpType1"
        Me.tpType1.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cmbDirE2)
        Me.GroupBox8.Controls.Add(Me.Label8)
        Me.GroupBox8.Controls.Add(Me.cmbTypeE2)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.nbE2)
        Me.GroupBox8.Controls.Add(Me.cmbDirE1)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.cmbTypeE1)
        Me.GroupBox8.Controls.Add(Me.Label15)
        Me.GroupBox8.Controls.Add(Me.nbE1)
        Me.GroupBox8.Controls.Add(Me.rdE2)
        Me.GroupBox8.Controls.Add(Me.rdE1)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'cmbDirE2
        '
        Me.cmbDirE2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirE2.FormattingEnabled = True
        Me.cmbDirE2.Items.AddRange(New Object() {resources.GetString("cmbDirE2.Items"), resources.GetString("cmbDirE2.Items1")})
        resources.ApplyResources(Me.cmbDirE2, "cmbDirE2")
        Me.cmbDirE2.Name = "cmbDirE2"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cmbTypeE2
        '
        Me.cmbTypeE2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeE2.FormattingEnabled = True
        Me.cmbTypeE2.Items.AddRange(New Object() {resources.GetString("cmbTypeE2.Items"), resources.GetString("cmbTypeE2.Items1"), resources.GetString("cmbTypeE2.Items2")})
        resources.ApplyResources(Me.cmbTypeE2, "cmbTypeE2")
        Me.cmbTypeE2.Name = "cmbTypeE2"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'nbE2
        '
        resources.ApplyResources(Me.nbE2, "nbE2")
        Me.nbE2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbE2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbE2.Name = "nbE2"
        Me.nbE2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbDirE1
        '
        Me.cmbDirE1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirE1.FormattingEnabled = True
        Me.cmbDirE1.Items.AddRange(New Object() {resources.GetString("cmbDirE1.Items"), resources.GetString("cmbDirE1.Items1")})
        resources.ApplyResources(Me.cmbDirE1, "cmbDirE1")
        Me.cmbDirE1.Name = "cmbDirE1"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'cmbTypeE1
        '
        Me.cmbTypeE1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeE1.FormattingEnabled = True
        Me.cmbTypeE1.Items.AddRange(New Object() {resources.GetString("cmbTypeE1.Items"), resources.GetString("cmbTypeE1.Items1"), resources.GetString("cmbTypeE1.Items2")})
        resources.ApplyResources(Me.cmbTypeE1, "cmbTypeE1")
        Me.cmbTypeE1.Name = "cmbTypeE1"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'nbE1
        '
        resources.ApplyResources(Me.nbE1, "nbE1")
        Me.nbE1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbE1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbE1.Name = "nbE1"
        Me.nbE1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rdE2
        '
        resources.ApplyResources(Me.rdE2, "rdE2")
        Me.rdE2.Name = "rdE2"
        Me.rdE2.UseVisualStyleBackColor = True
        '
        'rdE1
        '
        resources.ApplyResources(Me.rdE1, "rdE1")
        Me.rdE1.Checked = True
        Me.rdE1.Name = "rdE1"
        Me.rdE1.TabStop = True
        Me.rdE1.UseVisualStyleBackColor = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Name = "Label10"
        '
        'PictureInfo2
        '
        resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.TabStop = False
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'ckSign22
        '
        resources.ApplyResources(Me.ckSign22, "ckSign22")
        Me.ckSign22.Name = "ckSign22"
        Me.ckSign22.UseVisualStyleBackColor = True
        '
        'cmbSign2
        '
        Me.cmbSign2.FormattingEnabled = True
        Me.cmbSign2.Items.AddRange(New Object() {resources.GetString("cmbSign2.Items")})
        resources.ApplyResources(Me.cmbSign2, "cmbSign2")
        Me.cmbSign2.Name = "cmbSign2"
        '
        'ckSign21
        '
        resources.ApplyResources(Me.ckSign21, "ckSign21")
        Me.ckSign21.Checked = True
        Me.ckSign21.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckSign21.Name = "ckSign21"
        Me.ckSign21.UseVisualStyleBackColor = True
        '
        'ckEnd2
        '
        resources.ApplyResources(Me.ckEnd2, "ckEnd2")
        Me.ckEnd2.Name = "ckEnd2"
        Me.ckEnd2.UseVisualStyleBackColor = True
        '
        'ckPre2
        '
        resources.ApplyResources(Me.ckPre2, "ckPre2")
        Me.ckPre2.Name = "ckPre2"
        Me.ckPre2.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbDirS2)
        Me.GroupBox6.Controls.Add(Me.Label4)
        Me.GroupBox6.Controls.Add(Me.cmbTypeS2)
        Me.GroupBox6.Controls.Add(Me.Label7)
        Me.GroupBox6.Controls.Add(Me.nbS2)
        Me.GroupBox6.Controls.Add(Me.cmbDirS1)
        Me.GroupBox6.Controls.Add(Me.Label12)
        Me.GroupBox6.Controls.Add(Me.cmbTypeS1)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.nbS1)
        Me.GroupBox6.Controls.Add(Me.rdS1)
        Me.GroupBox6.Controls.Add(Me.rdS2)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'cmbDirS2
        '
        Me.cmbDirS2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirS2.FormattingEnabled = True
        Me.cmbDirS2.Items.AddRange(New Object() {resources.GetString("cmbDirS2.Items"), resources.GetString("cmbDirS2.Items1")})
        resources.ApplyResources(Me.cmbDirS2, "cmbDirS2")
        Me.cmbDirS2.Name = "cmbDirS2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cmbTypeS2
        '
        Me.cmbTypeS2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeS2.FormattingEnabled = True
        Me.cmbTypeS2.Items.AddRange(New Object() {resources.GetString("cmbTypeS2.Items"), resources.GetString("cmbTypeS2.Items1"), resources.GetString("cmbTypeS2.Items2")})
        resources.ApplyResources(Me.cmbTypeS2, "cmbTypeS2")
        Me.cmbTypeS2.Name = "cmbTypeS2"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'nbS2
        '
        resources.ApplyResources(Me.nbS2, "nbS2")
        Me.nbS2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbS2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbS2.Name = "nbS2"
        Me.nbS2.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbDirS1
        '
        Me.cmbDirS1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirS1.FormattingEnabled = True
        Me.cmbDirS1.Items.AddRange(New Object() {resources.GetString("cmbDirS1.Items"), resources.GetString("cmbDirS1.Items1")})
        resources.ApplyResources(Me.cmbDirS1, "cmbDirS1")
        Me.cmbDirS1.Name = "cmbDirS1"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'cmbTypeS1
        '
        Me.cmbTypeS1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeS1.FormattingEnabled = True
        Me.cmbTypeS1.Items.AddRange(New Object() {resources.GetString("cmbTypeS1.Items"), resources.GetString("cmbTypeS1.Items1"), resources.GetString("cmbTypeS1.Items2")})
        resources.ApplyResources(Me.cmbTypeS1, "cmbTypeS1")
        Me.cmbTypeS1.Name = "cmbTypeS1"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'nbS1
        '
        resources.ApplyResources(Me.nbS1, "nbS1")
        Me.nbS1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbS1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbS1.Name = "nbS1"
        Me.nbS1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rdS1
        '
        resources.ApplyResources(Me.rdS1, "rdS1")
        Me.rdS1.Checked = True
        Me.rdS1.Name = "rdS1"
        Me.rdS1.TabStop = True
        Me.rdS1.UseVisualStyleBackColor = True
        '
        'rdS2
        '
        resources.ApplyResources(Me.rdS2, "rdS2")
        Me.rdS2.Name = "rdS2"
        Me.rdS2.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtRngType2)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'txtRngType2
        '
        Me.txtRngType2.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.txtRngType2.AllowOneCell = False
        resources.ApplyResources(Me.txtRngType2, "txtRngType2")
        Me.txtRngType2.Name = "txtRngType2"
        Me.txtRngType2.Prompt = "点击信息按钮,再点击Excel单元格,选择区域确定地址;或手工录入单元格地址,比如A1,B8:D9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "留空则对Excel整个工作表执行"
        Me.txtRngType2.Title = "来源范围/单元格区域"
        '
        'btnTypeClose2
        '
        resources.ApplyResources(Me.btnTypeClose2, "btnTypeClose2")
        Me.btnTypeClose2.Name = "btnTypeClose2"
        Me.btnTypeClose2.UseVisualStyleBackColor = True
        '
        'btnTypeOk1
        '
        resources.ApplyResources(Me.btnTypeOk1, "btnTypeOk1")
        Me.btnTypeOk1.Name = "btnTypeOk1"
        Me.btnTypeOk1.UseVisualStyleBackColor = True
        '
        'tpSeparator
        '
        Me.tpSeparator.Controls.Add(Me.cmbSepor3)
        Me.tpSeparator.Controls.Add(Me.Label19)
        Me.tpSeparator.Controls.Add(Me.ckEnd3)
        Me.tpSeparator.Controls.Add(Me.ckPre3)
        Me.tpSeparator.Controls.Add(Me.GroupBox11)
        Me.tpSeparator.Controls.Add(Me.GroupBox9)
        Me.tpSeparator.Controls.Add(Me.GroupBox10)
        Me.tpSeparator.Controls.Add(Me.btnSepClose)
        Me.tpSeparator.Controls.Add(Me.btnSepOk)
        resources.ApplyResources(Me.tpSeparator, "tpSeparator")
        Me.tpSeparator.Name = "tpSeparator"
        Me.tpSeparator.UseVisualStyleBackColor = True
        '
        'cmbSepor3
        '
        Me.cmbSepor3.FormattingEnabled = True
        Me.cmbSepor3.Items.AddRange(New Object() {resources.GetString("cmbSepor3.Items"), resources.GetString("cmbSepor3.Items1"), resources.GetString("cmbSepor3.Items2")})
        resources.ApplyResources(Me.cmbSepor3, "cmbSepor3")
        Me.cmbSepor3.Name = "cmbSepor3"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'ckEnd3
        '
        resources.ApplyResources(Me.ckEnd3, "ckEnd3")
        Me.ckEnd3.Name = "ckEnd3"
        Me.ckEnd3.UseVisualStyleBackColor = True
        '
        'ckPre3
        '
        resources.ApplyResources(Me.ckPre3, "ckPre3")
        Me.ckPre3.Name = "ckPre3"
        Me.ckPre3.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtEnd)
        Me.GroupBox11.Controls.Add(Me.Label18)
        Me.GroupBox11.Controls.Add(Me.nbEndNo)
        Me.GroupBox11.Controls.Add(Me.Label17)
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'txtEnd
        '
        resources.ApplyResources(Me.txtEnd, "txtEnd")
        Me.txtEnd.Name = "txtEnd"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'nbEndNo
        '
        resources.ApplyResources(Me.nbEndNo, "nbEndNo")
        Me.nbEndNo.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbEndNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbEndNo.Name = "nbEndNo"
        Me.nbEndNo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Controls.Add(Me.nbStartNo)
        Me.GroupBox9.Controls.Add(Me.txtStart)
        Me.GroupBox9.Controls.Add(Me.Label16)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'nbStartNo
        '
        resources.ApplyResources(Me.nbStartNo, "nbStartNo")
        Me.nbStartNo.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbStartNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbStartNo.Name = "nbStartNo"
        Me.nbStartNo.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtStart
        '
        resources.ApplyResources(Me.txtStart, "txtStart")
        Me.txtStart.Name = "txtStart"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtRngSep)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'txtRngSep
        '
        Me.txtRngSep.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.txtRngSep.AllowOneCell = False
        resources.ApplyResources(Me.txtRngSep, "txtRngSep")
        Me.txtRngSep.Name = "txtRngSep"
        Me.txtRngSep.Prompt = "点击信息按钮,再点击Excel单元格,选择区域确定地址;或手工录入单元格地址,比如A1,B8:D9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "留空则对Excel整个工作表执行"
        Me.txtRngSep.Title = "来源范围/单元格区域"
        '
        'btnSepClose
        '
        resources.ApplyResources(Me.btnSepClose, "btnSepClose")
        Me.btnSepClose.Name = "btnSepClose"
        Me.btnSepClose.UseVisualStyleBackColor = True
        '
        'btnSepOk
        '
        resources.ApplyResources(Me.btnSepOk, "btnSepOk")
        Me.btnSepOk.Name = "btnSepOk"
        Me.btnSepOk.UseVisualStyleBackColor = True
        '
        'tpFont
        '
        Me.tpFont.Controls.Add(Me.cmbSepor4)
        Me.tpFont.Controls.Add(Me.GroupBox1)
        Me.tpFont.Controls.Add(Me.GroupBox2)
        Me.tpFont.Controls.Add(Me.btnFontClose)
        Me.tpFont.Controls.Add(Me.Label1)
        Me.tpFont.Controls.Add(Me.btnFontOk)
        resources.ApplyResources(Me.tpFont, "tpFont")
        Me.tpFont.Name = "tpFont"
        Me.tpFont.UseVisualStyleBackColor = True
        '
        'tpKey
        '
        Me.tpKey.BackColor = System.Drawing.Color.Transparent
        Me.tpKey.Controls.Add(Me.GroupBox12)
        Me.tpKey.Controls.Add(Me.GroupBox13)
        Me.tpKey.Controls.Add(Me.btnCloseKey)
        Me.tpKey.Controls.Add(Me.btnKeyOk)
        resources.ApplyResources(Me.tpKey, "tpKey")
        Me.tpKey.Name = "tpKey"
        Me.tpKey.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.txtRngKey)
        resources.ApplyResources(Me.GroupBox12, "GroupBox12")
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.TabStop = False
        '
        'txtRngKey
        '
        Me.txtRngKey.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.txtRngKey.AllowOneCell = False
        resources.ApplyResources(Me.txtRngKey, "txtRngKey")
        Me.txtRngKey.Name = "txtRngKey"
        Me.txtRngKey.Prompt = "点击信息按钮,再点击Excel单元格,选择区域确定地址;或手工录入单元格地址,比如A1,B8:D9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "留空则对Excel整个工作表执行"
        Me.txtRngKey.Title = "来源范围/单元格区域"
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.cbSepor5)
        Me.GroupBox13.Controls.Add(Me.txtRngFindKey)
        Me.GroupBox13.Controls.Add(Me.Label20)
        Me.GroupBox13.Controls.Add(Me.Label21)
        resources.ApplyResources(Me.GroupBox13, "GroupBox13")
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.TabStop = False
        '
        'cbSepor5
        '
        Me.cbSepor5.FormattingEnabled = True
        Me.cbSepor5.Items.AddRange(New Object() {resources.GetString("cbSepor5.Items"), resources.GetString("cbSepor5.Items1"), resources.GetString("cbSepor5.Items2")})
        resources.ApplyResources(Me.cbSepor5, "cbSepor5")
        Me.cbSepor5.Name = "cbSepor5"
        '
        'txtRngFindKey
        '
        Me.txtRngFindKey.AddressStyle = VelnoMex.Component.RangeAddressStyle.Normal
        Me.txtRngFindKey.AllowOneCell = False
        resources.ApplyResources(Me.txtRngFindKey, "txtRngFindKey")
        Me.txtRngFindKey.Name = "txtRngFindKey"
        Me.txtRngFindKey.Prompt = "点击信息按钮,再点击Excel单元格,选择区域确定地址;或手工录入单元格地址,比如A1,B8:D9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "留空则对Excel整个工作表执行"
        Me.txtRngFindKey.Title = "查找范围/单元格区域"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'btnCloseKey
        '
        resources.ApplyResources(Me.btnCloseKey, "btnCloseKey")
        Me.btnCloseKey.Name = "btnCloseKey"
        Me.btnCloseKey.UseVisualStyleBackColor = True
        '
        'btnKeyOk
        '
        resources.ApplyResources(Me.btnKeyOk, "btnKeyOk")
        Me.btnKeyOk.Name = "btnKeyOk"
        Me.btnKeyOk.UseVisualStyleBackColor = True
        '
        'GetTargetText_Form
        '
        Me.AcceptButton = Me.btnTypeOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "GetTargetText_Form"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.pSample.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxFont, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelColor.ResumeLayout(False)
        Me.PanelColor.PerformLayout()
        CType(Me.nbFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain.ResumeLayout(False)
        Me.tpType.ResumeLayout(False)
        Me.tpType.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.tpType1.ResumeLayout(False)
        Me.tpType1.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.nbE2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nbE1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nbS2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nbS1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.tpSeparator.ResumeLayout(False)
        Me.tpSeparator.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.nbEndNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.nbStartNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.tpFont.ResumeLayout(False)
        Me.tpFont.PerformLayout()
        Me.tpKey.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
