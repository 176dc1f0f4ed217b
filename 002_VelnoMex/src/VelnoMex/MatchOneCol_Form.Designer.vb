Imports VelnoMex.Component
Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MatchOneCol_Form


    Inherits Component.MyForm

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MatchOneCol_Form))
            Me.tabSingleFind = New System.Windows.Forms.TabControl()
            Me.TabPage1 = New System.Windows.Forms.TabPage()
            Me.pnlSheets = New System.Windows.Forms.Panel()
            Me.txtSheets = New VelnoMex.Component.TextBox_Sheets()
            Me.Label17 = New System.Windows.Forms.Label()
            Me.PictureInfo17 = New VelnoMex.Component.PictureInfo()
            Me.btnOk = New System.Windows.Forms.Button()
            Me.ckSheets = New System.Windows.Forms.CheckBox()
            Me.GroupBox3 = New System.Windows.Forms.GroupBox()
            Me.HelpButtonB1 = New VelnoMex.Component.HelpButtonB()
            Me.PictureBox3 = New System.Windows.Forms.PictureBox()
            Me.cmbMulResultDir = New System.Windows.Forms.ComboBox()
            Me.GroupBox4 = New System.Windows.Forms.GroupBox()
            Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
            Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
            Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
            Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
            Me.CtlNum1 = New VelnoMex.Component.CtlNum()
            Me.CtlNum4 = New VelnoMex.Component.CtlNum()
            Me.CtlNum3 = New VelnoMex.Component.CtlNum()
            Me.CtlNum2 = New VelnoMex.Component.CtlNum()
            Me.Label12 = New System.Windows.Forms.Label()
            Me.txtRngData = New VelnoMex.Component.Textbox_rng()
            Me.Label10 = New System.Windows.Forms.Label()
            Me.Label9 = New System.Windows.Forms.Label()
            Me.Label7 = New System.Windows.Forms.Label()
            Me.Label4 = New System.Windows.Forms.Label()
            Me.txtRngRlt = New VelnoMex.Component.Textbox_rng()
            Me.Label3 = New System.Windows.Forms.Label()
            Me.txtRngCondSource = New VelnoMex.Component.Textbox_rng()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.txtRngCondDes = New VelnoMex.Component.Textbox_rng()
            Me.Label1 = New System.Windows.Forms.Label()
            Me.btnClose = New System.Windows.Forms.Button()
            Me.ckMulResult = New System.Windows.Forms.CheckBox()
            Me.cmbFormula = New System.Windows.Forms.ComboBox()
            Me.ckFormula = New System.Windows.Forms.CheckBox()
            Me.TabPage2 = New System.Windows.Forms.TabPage()
            Me.GroupBox13 = New System.Windows.Forms.GroupBox()
            Me.Label28 = New System.Windows.Forms.Label()
            Me.PictureInfo13 = New VelnoMex.Component.PictureInfo()
            Me.Label27 = New System.Windows.Forms.Label()
            Me.txtSheets1 = New VelnoMex.Component.TextBox_Sheets()
            Me.Label25 = New System.Windows.Forms.Label()
            Me.ckAllData = New System.Windows.Forms.CheckBox()
            Me.Label14 = New System.Windows.Forms.Label()
            Me.txtRngRlt1 = New VelnoMex.Component.Textbox_rng()
            Me.Label16 = New System.Windows.Forms.Label()
            Me.txtRngCondDes1 = New VelnoMex.Component.Textbox_rng()
            Me.PictureInfo5 = New VelnoMex.Component.PictureInfo()
            Me.Label13 = New System.Windows.Forms.Label()
            Me.PictureInfo6 = New VelnoMex.Component.PictureInfo()
            Me.Label8 = New System.Windows.Forms.Label()
            Me.CtlNum6 = New VelnoMex.Component.CtlNum()
            Me.CtlNum7 = New VelnoMex.Component.CtlNum()
            Me.cmbMulResultDir1 = New System.Windows.Forms.ComboBox()
            Me.GroupBox7 = New System.Windows.Forms.GroupBox()
            Me.CtlNum5 = New VelnoMex.Component.CtlNum()
            Me.Label15 = New System.Windows.Forms.Label()
            Me.txtRngCondSource1 = New VelnoMex.Component.Textbox_rng()
            Me.Label11 = New System.Windows.Forms.Label()
            Me.Label6 = New System.Windows.Forms.Label()
            Me.PictureInfo7 = New VelnoMex.Component.PictureInfo()
            Me.txtRngData1 = New VelnoMex.Component.Textbox_rng()
            Me.PictureInfo8 = New VelnoMex.Component.PictureInfo()
            Me.Label5 = New System.Windows.Forms.Label()
            Me.CtlNum8 = New VelnoMex.Component.CtlNum()
            Me.cmbFormula1 = New System.Windows.Forms.ComboBox()
            Me.ckFormula1 = New System.Windows.Forms.CheckBox()
            Me.GroupBox2 = New System.Windows.Forms.GroupBox()
            Me.PictureBox31 = New System.Windows.Forms.PictureBox()
            Me.ckMulResult1 = New System.Windows.Forms.CheckBox()
            Me.CheckBox5 = New System.Windows.Forms.CheckBox()
            Me.btnOk1 = New System.Windows.Forms.Button()
            Me.btnClose1 = New System.Windows.Forms.Button()
            Me.TabPage3 = New System.Windows.Forms.TabPage()
            Me.GroupBox1 = New System.Windows.Forms.GroupBox()
            Me.PictureInfo9 = New VelnoMex.Component.PictureInfo()
            Me.PictureInfo12 = New VelnoMex.Component.PictureInfo()
            Me.Label22 = New System.Windows.Forms.Label()
            Me.Label26 = New System.Windows.Forms.Label()
            Me.Label20 = New System.Windows.Forms.Label()
            Me.CtlNum11 = New VelnoMex.Component.CtlNum()
            Me.txtRngRlt2 = New VelnoMex.Component.Textbox_rng()
            Me.txtRngCondDes2 = New VelnoMex.Component.Textbox_rng()
            Me.Label23 = New System.Windows.Forms.Label()
            Me.CtlNum10 = New VelnoMex.Component.CtlNum()
            Me.cmbMulResultDir2 = New System.Windows.Forms.ComboBox()
            Me.cmbFormula2 = New System.Windows.Forms.ComboBox()
            Me.ckFormula2 = New System.Windows.Forms.CheckBox()
            Me.ckMulResult2 = New System.Windows.Forms.CheckBox()
            Me.GroupBox5 = New System.Windows.Forms.GroupBox()
            Me.PictureInfo14 = New VelnoMex.Component.PictureInfo()
            Me.Label29 = New System.Windows.Forms.Label()
            Me.txtSheets2 = New VelnoMex.Component.TextBox_Sheets()
            Me.Label30 = New System.Windows.Forms.Label()
            Me.CtlNum9 = New VelnoMex.Component.CtlNum()
            Me.Label19 = New System.Windows.Forms.Label()
            Me.txtRngData2 = New VelnoMex.Component.Textbox_rng()
            Me.Label21 = New System.Windows.Forms.Label()
            Me.txtRngCondSource2 = New VelnoMex.Component.Textbox_rng()
            Me.PictureInfo10 = New VelnoMex.Component.PictureInfo()
            Me.Label24 = New System.Windows.Forms.Label()
            Me.CtlNum12 = New VelnoMex.Component.CtlNum()
            Me.PictureInfo11 = New VelnoMex.Component.PictureInfo()
            Me.Label18 = New System.Windows.Forms.Label()
            Me.GroupBox6 = New System.Windows.Forms.GroupBox()
            Me.PictureBox32 = New System.Windows.Forms.PictureBox()
            Me.CheckBox9 = New System.Windows.Forms.CheckBox()
            Me.btnOk2 = New System.Windows.Forms.Button()
            Me.btnClose2 = New System.Windows.Forms.Button()
            Me.tabSingleFind.SuspendLayout()
            Me.TabPage1.SuspendLayout()
            Me.pnlSheets.SuspendLayout()
            CType(Me.PictureInfo17, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox3.SuspendLayout()
            CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox4.SuspendLayout()
            CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage2.SuspendLayout()
            Me.GroupBox13.SuspendLayout()
            CType(Me.PictureInfo13, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox7.SuspendLayout()
            CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo8, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox2.SuspendLayout()
            CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.TabPage3.SuspendLayout()
            Me.GroupBox1.SuspendLayout()
            CType(Me.PictureInfo9, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo12, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox5.SuspendLayout()
            CType(Me.PictureInfo14, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo10, System.ComponentModel.ISupportInitialize).BeginInit()
            CType(Me.PictureInfo11, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.GroupBox6.SuspendLayout()
            CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'tabSingleFind
            '
            resources.ApplyResources(Me.tabSingleFind, "tabSingleFind")
            Me.tabSingleFind.Controls.Add(Me.TabPage1)
            Me.tabSingleFind.Controls.Add(Me.TabPage2)
            Me.tabSingleFind.Controls.Add(Me.TabPage3)
            Me.tabSingleFind.Name = "tabSingleFind"
            Me.tabSingleFind.SelectedIndex = 0
            '
            'TabPage1
            '
            resources.ApplyResources(Me.TabPage1, "TabPage1")
            Me.TabPage1.Controls.Add(Me.pnlSheets)
            Me.TabPage1.Controls.Add(Me.btnOk)
            Me.TabPage1.Controls.Add(Me.ckSheets)
            Me.TabPage1.Controls.Add(Me.GroupBox3)
            Me.TabPage1.Controls.Add(Me.cmbMulResultDir)
            Me.TabPage1.Controls.Add(Me.GroupBox4)
            Me.TabPage1.Controls.Add(Me.btnClose)
            Me.TabPage1.Controls.Add(Me.ckMulResult)
            Me.TabPage1.Controls.Add(Me.cmbFormula)
            Me.TabPage1.Controls.Add(Me.ckFormula)
            Me.TabPage1.Name = "TabPage1"
            Me.TabPage1.UseVisualStyleBackColor = True
            '
            'pnlSheets
            '
            resources.ApplyResources(Me.pnlSheets, "pnlSheets")
            Me.pnlSheets.Controls.Add(Me.txtSheets)
            Me.pnlSheets.Controls.Add(Me.Label17)
            Me.pnlSheets.Controls.Add(Me.PictureInfo17)
            Me.pnlSheets.Name = "pnlSheets"
            '
            'txtSheets
            '
            resources.ApplyResources(Me.txtSheets, "txtSheets")
            Me.txtSheets.Name = "txtSheets"
            '
            'Label17
            '
            resources.ApplyResources(Me.Label17, "Label17")
            Me.Label17.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label17.Name = "Label17"
            '
            'PictureInfo17
            '
            resources.ApplyResources(Me.PictureInfo17, "PictureInfo17")
            Me.PictureInfo17.Name = "PictureInfo17"
            Me.PictureInfo17.TabStop = False
            '
            'btnOk
            '
            resources.ApplyResources(Me.btnOk, "btnOk")
            Me.btnOk.Name = "btnOk"
            Me.btnOk.UseVisualStyleBackColor = True
            '
            'ckSheets
            '
            resources.ApplyResources(Me.ckSheets, "ckSheets")
            Me.ckSheets.Name = "ckSheets"
            Me.ckSheets.UseVisualStyleBackColor = True
            '
            'GroupBox3
            '
            resources.ApplyResources(Me.GroupBox3, "GroupBox3")
            Me.GroupBox3.BackColor = System.Drawing.Color.White
            Me.GroupBox3.Controls.Add(Me.HelpButtonB1)
            Me.GroupBox3.Controls.Add(Me.PictureBox3)
            Me.GroupBox3.Name = "GroupBox3"
            Me.GroupBox3.TabStop = False
            '
            'HelpButtonB1
            '
            resources.ApplyResources(Me.HelpButtonB1, "HelpButtonB1")
            Me.HelpButtonB1.BackColor = System.Drawing.Color.White
            Me.HelpButtonB1.ButtonText = "帮助 "
            Me.HelpButtonB1.ItemApplyWorkSheetsVisible = False
            Me.HelpButtonB1.ItemCloseAllFormVisible = True
            Me.HelpButtonB1.ItemHeightFactor = 1.5R
            Me.HelpButtonB1.ItemHelpVisible = True
            Me.HelpButtonB1.ItemSaveUserInfoVisible = False
            Me.HelpButtonB1.ItemScoreVisible = False
            Me.HelpButtonB1.ItemUseFormulaVisible = False
            Me.HelpButtonB1.Name = "HelpButtonB1"
            '
            'PictureBox3
            '
            resources.ApplyResources(Me.PictureBox3, "PictureBox3")
            Me.PictureBox3.Image = My.Resources.Resources.白色
            Me.PictureBox3.Name = "PictureBox3"
            Me.PictureBox3.TabStop = False
            '
            'cmbMulResultDir
            '
            resources.ApplyResources(Me.cmbMulResultDir, "cmbMulResultDir")
            Me.cmbMulResultDir.FormattingEnabled = True
            Me.cmbMulResultDir.Name = "cmbMulResultDir"
            '
            'GroupBox4
            '
            resources.ApplyResources(Me.GroupBox4, "GroupBox4")
            Me.GroupBox4.Controls.Add(Me.PictureInfo4)
            Me.GroupBox4.Controls.Add(Me.PictureInfo3)
            Me.GroupBox4.Controls.Add(Me.PictureInfo2)
            Me.GroupBox4.Controls.Add(Me.PictureInfo1)
            Me.GroupBox4.Controls.Add(Me.CtlNum1)
            Me.GroupBox4.Controls.Add(Me.CtlNum4)
            Me.GroupBox4.Controls.Add(Me.CtlNum3)
            Me.GroupBox4.Controls.Add(Me.CtlNum2)
            Me.GroupBox4.Controls.Add(Me.Label12)
            Me.GroupBox4.Controls.Add(Me.txtRngData)
            Me.GroupBox4.Controls.Add(Me.Label10)
            Me.GroupBox4.Controls.Add(Me.Label9)
            Me.GroupBox4.Controls.Add(Me.Label7)
            Me.GroupBox4.Controls.Add(Me.Label4)
            Me.GroupBox4.Controls.Add(Me.txtRngRlt)
            Me.GroupBox4.Controls.Add(Me.Label3)
            Me.GroupBox4.Controls.Add(Me.txtRngCondSource)
            Me.GroupBox4.Controls.Add(Me.Label2)
            Me.GroupBox4.Controls.Add(Me.txtRngCondDes)
            Me.GroupBox4.Controls.Add(Me.Label1)
            Me.GroupBox4.Name = "GroupBox4"
            Me.GroupBox4.TabStop = False
            '
            'PictureInfo4
            '
            resources.ApplyResources(Me.PictureInfo4, "PictureInfo4")
            Me.PictureInfo4.Name = "PictureInfo4"
            Me.PictureInfo4.TabStop = False
            '
            'PictureInfo3
            '
            resources.ApplyResources(Me.PictureInfo3, "PictureInfo3")
            Me.PictureInfo3.Name = "PictureInfo3"
            Me.PictureInfo3.TabStop = False
            '
            'PictureInfo2
            '
            resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
            Me.PictureInfo2.Name = "PictureInfo2"
            Me.PictureInfo2.TabStop = False
            '
            'PictureInfo1
            '
            resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
            Me.PictureInfo1.Name = "PictureInfo1"
            Me.PictureInfo1.TabStop = False
            '
            'CtlNum1
            '
            resources.ApplyResources(Me.CtlNum1, "CtlNum1")
            Me.CtlNum1.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum1.IsOptional = False
            Me.CtlNum1.Name = "CtlNum1"
            '
            'CtlNum4
            '
            resources.ApplyResources(Me.CtlNum4, "CtlNum4")
            Me.CtlNum4.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum4.IsOptional = False
            Me.CtlNum4.Name = "CtlNum4"
            '
            'CtlNum3
            '
            resources.ApplyResources(Me.CtlNum3, "CtlNum3")
            Me.CtlNum3.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum3.IsOptional = False
            Me.CtlNum3.Name = "CtlNum3"
            '
            'CtlNum2
            '
            resources.ApplyResources(Me.CtlNum2, "CtlNum2")
            Me.CtlNum2.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum2.IsOptional = False
            Me.CtlNum2.Name = "CtlNum2"
            '
            'Label12
            '
            resources.ApplyResources(Me.Label12, "Label12")
            Me.Label12.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label12.Name = "Label12"
            '
            'txtRngData
            '
            resources.ApplyResources(Me.txtRngData, "txtRngData")
            Me.txtRngData.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngData.AllowOneCell = False
            Me.txtRngData.Name = "txtRngData"
            Me.txtRngData.Prompt = "待查找数据的区域"
            Me.txtRngData.Title = "输入数据区域 "
            '
            'Label10
            '
            resources.ApplyResources(Me.Label10, "Label10")
            Me.Label10.Name = "Label10"
            '
            'Label9
            '
            resources.ApplyResources(Me.Label9, "Label9")
            Me.Label9.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label9.Name = "Label9"
            '
            'Label7
            '
            resources.ApplyResources(Me.Label7, "Label7")
            Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label7.Name = "Label7"
            '
            'Label4
            '
            resources.ApplyResources(Me.Label4, "Label4")
            Me.Label4.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label4.Name = "Label4"
            '
            'txtRngRlt
            '
            resources.ApplyResources(Me.txtRngRlt, "txtRngRlt")
            Me.txtRngRlt.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngRlt.AllowOneCell = False
            Me.txtRngRlt.Name = "txtRngRlt"
            Me.txtRngRlt.Prompt = "待查找数据的区域"
            Me.txtRngRlt.Title = "输入数据区域 "
            '
            'Label3
            '
            resources.ApplyResources(Me.Label3, "Label3")
            Me.Label3.Name = "Label3"
            '
            'txtRngCondSource
            '
            resources.ApplyResources(Me.txtRngCondSource, "txtRngCondSource")
            Me.txtRngCondSource.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngCondSource.AllowOneCell = False
            Me.txtRngCondSource.Name = "txtRngCondSource"
            Me.txtRngCondSource.Prompt = "待查找数据的区域"
            Me.txtRngCondSource.Title = "输入数据区域 "
            '
            'Label2
            '
            resources.ApplyResources(Me.Label2, "Label2")
            Me.Label2.Name = "Label2"
            '
            'txtRngCondDes
            '
            resources.ApplyResources(Me.txtRngCondDes, "txtRngCondDes")
            Me.txtRngCondDes.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngCondDes.AllowOneCell = False
            Me.txtRngCondDes.Name = "txtRngCondDes"
            Me.txtRngCondDes.Prompt = "待查找数据的区域"
            Me.txtRngCondDes.Title = "输入数据区域 "
            '
            'Label1
            '
            resources.ApplyResources(Me.Label1, "Label1")
            Me.Label1.Name = "Label1"
            '
            'btnClose
            '
            resources.ApplyResources(Me.btnClose, "btnClose")
            Me.btnClose.Name = "btnClose"
            Me.btnClose.UseVisualStyleBackColor = True
            '
            'ckMulResult
            '
            resources.ApplyResources(Me.ckMulResult, "ckMulResult")
            Me.ckMulResult.Name = "ckMulResult"
            Me.ckMulResult.UseVisualStyleBackColor = True
            '
            'cmbFormula
            '
            resources.ApplyResources(Me.cmbFormula, "cmbFormula")
            Me.cmbFormula.FormattingEnabled = True
            Me.cmbFormula.Name = "cmbFormula"
            '
            'ckFormula
            '
            resources.ApplyResources(Me.ckFormula, "ckFormula")
            Me.ckFormula.Name = "ckFormula"
            Me.ckFormula.UseVisualStyleBackColor = True
            '
            'TabPage2
            '
            resources.ApplyResources(Me.TabPage2, "TabPage2")
            Me.TabPage2.Controls.Add(Me.GroupBox13)
            Me.TabPage2.Controls.Add(Me.cmbMulResultDir1)
            Me.TabPage2.Controls.Add(Me.GroupBox7)
            Me.TabPage2.Controls.Add(Me.cmbFormula1)
            Me.TabPage2.Controls.Add(Me.ckFormula1)
            Me.TabPage2.Controls.Add(Me.GroupBox2)
            Me.TabPage2.Controls.Add(Me.ckMulResult1)
            Me.TabPage2.Controls.Add(Me.CheckBox5)
            Me.TabPage2.Controls.Add(Me.btnOk1)
            Me.TabPage2.Controls.Add(Me.btnClose1)
            Me.TabPage2.Name = "TabPage2"
            Me.TabPage2.UseVisualStyleBackColor = True
            '
            'GroupBox13
            '
            resources.ApplyResources(Me.GroupBox13, "GroupBox13")
            Me.GroupBox13.Controls.Add(Me.Label28)
            Me.GroupBox13.Controls.Add(Me.PictureInfo13)
            Me.GroupBox13.Controls.Add(Me.Label27)
            Me.GroupBox13.Controls.Add(Me.txtSheets1)
            Me.GroupBox13.Controls.Add(Me.Label25)
            Me.GroupBox13.Controls.Add(Me.ckAllData)
            Me.GroupBox13.Controls.Add(Me.Label14)
            Me.GroupBox13.Controls.Add(Me.txtRngRlt1)
            Me.GroupBox13.Controls.Add(Me.Label16)
            Me.GroupBox13.Controls.Add(Me.txtRngCondDes1)
            Me.GroupBox13.Controls.Add(Me.PictureInfo5)
            Me.GroupBox13.Controls.Add(Me.Label13)
            Me.GroupBox13.Controls.Add(Me.PictureInfo6)
            Me.GroupBox13.Controls.Add(Me.Label8)
            Me.GroupBox13.Controls.Add(Me.CtlNum6)
            Me.GroupBox13.Controls.Add(Me.CtlNum7)
            Me.GroupBox13.Name = "GroupBox13"
            Me.GroupBox13.TabStop = False
            '
            'Label28
            '
            resources.ApplyResources(Me.Label28, "Label28")
            Me.Label28.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label28.Name = "Label28"
            '
            'PictureInfo13
            '
            resources.ApplyResources(Me.PictureInfo13, "PictureInfo13")
            Me.PictureInfo13.Name = "PictureInfo13"
            Me.PictureInfo13.TabStop = False
            '
            'Label27
            '
            resources.ApplyResources(Me.Label27, "Label27")
            Me.Label27.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label27.Name = "Label27"
            '
            'txtSheets1
            '
            resources.ApplyResources(Me.txtSheets1, "txtSheets1")
            Me.txtSheets1.Name = "txtSheets1"
            '
            'Label25
            '
            resources.ApplyResources(Me.Label25, "Label25")
            Me.Label25.Name = "Label25"
            '
            'ckAllData
            '
            resources.ApplyResources(Me.ckAllData, "ckAllData")
            Me.ckAllData.Checked = True
            Me.ckAllData.CheckState = System.Windows.Forms.CheckState.Checked
            Me.ckAllData.Name = "ckAllData"
            Me.ckAllData.UseVisualStyleBackColor = True
            '
            'Label14
            '
            resources.ApplyResources(Me.Label14, "Label14")
            Me.Label14.Name = "Label14"
            '
            'txtRngRlt1
            '
            resources.ApplyResources(Me.txtRngRlt1, "txtRngRlt1")
            Me.txtRngRlt1.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngRlt1.AllowOneCell = False
            Me.txtRngRlt1.Name = "txtRngRlt1"
            Me.txtRngRlt1.Prompt = "待查找数据的区域"
            Me.txtRngRlt1.Title = "输入数据区域 "
            '
            'Label16
            '
            resources.ApplyResources(Me.Label16, "Label16")
            Me.Label16.Name = "Label16"
            '
            'txtRngCondDes1
            '
            resources.ApplyResources(Me.txtRngCondDes1, "txtRngCondDes1")
            Me.txtRngCondDes1.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngCondDes1.AllowOneCell = False
            Me.txtRngCondDes1.Name = "txtRngCondDes1"
            Me.txtRngCondDes1.Prompt = "待查找数据的区域"
            Me.txtRngCondDes1.Title = "输入数据区域 "
            '
            'PictureInfo5
            '
            resources.ApplyResources(Me.PictureInfo5, "PictureInfo5")
            Me.PictureInfo5.Name = "PictureInfo5"
            Me.PictureInfo5.TabStop = False
            '
            'Label13
            '
            resources.ApplyResources(Me.Label13, "Label13")
            Me.Label13.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label13.Name = "Label13"
            '
            'PictureInfo6
            '
            resources.ApplyResources(Me.PictureInfo6, "PictureInfo6")
            Me.PictureInfo6.Name = "PictureInfo6"
            Me.PictureInfo6.TabStop = False
            '
            'Label8
            '
            resources.ApplyResources(Me.Label8, "Label8")
            Me.Label8.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label8.Name = "Label8"
            '
            'CtlNum6
            '
            resources.ApplyResources(Me.CtlNum6, "CtlNum6")
            Me.CtlNum6.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum6.IsOptional = False
            Me.CtlNum6.Name = "CtlNum6"
            '
            'CtlNum7
            '
            resources.ApplyResources(Me.CtlNum7, "CtlNum7")
            Me.CtlNum7.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum7.IsOptional = False
            Me.CtlNum7.Name = "CtlNum7"
            '
            'cmbMulResultDir1
            '
            resources.ApplyResources(Me.cmbMulResultDir1, "cmbMulResultDir1")
            Me.cmbMulResultDir1.FormattingEnabled = True
            Me.cmbMulResultDir1.Name = "cmbMulResultDir1"
            '
            'GroupBox7
            '
            resources.ApplyResources(Me.GroupBox7, "GroupBox7")
            Me.GroupBox7.Controls.Add(Me.CtlNum5)
            Me.GroupBox7.Controls.Add(Me.Label15)
            Me.GroupBox7.Controls.Add(Me.txtRngCondSource1)
            Me.GroupBox7.Controls.Add(Me.Label11)
            Me.GroupBox7.Controls.Add(Me.Label6)
            Me.GroupBox7.Controls.Add(Me.PictureInfo7)
            Me.GroupBox7.Controls.Add(Me.txtRngData1)
            Me.GroupBox7.Controls.Add(Me.PictureInfo8)
            Me.GroupBox7.Controls.Add(Me.Label5)
            Me.GroupBox7.Controls.Add(Me.CtlNum8)
            Me.GroupBox7.Name = "GroupBox7"
            Me.GroupBox7.TabStop = False
            '
            'CtlNum5
            '
            resources.ApplyResources(Me.CtlNum5, "CtlNum5")
            Me.CtlNum5.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum5.IsOptional = False
            Me.CtlNum5.Name = "CtlNum5"
            '
            'Label15
            '
            resources.ApplyResources(Me.Label15, "Label15")
            Me.Label15.Name = "Label15"
            '
            'txtRngCondSource1
            '
            resources.ApplyResources(Me.txtRngCondSource1, "txtRngCondSource1")
            Me.txtRngCondSource1.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngCondSource1.AllowOneCell = False
            Me.txtRngCondSource1.Name = "txtRngCondSource1"
            Me.txtRngCondSource1.Prompt = "待查找数据的区域"
            Me.txtRngCondSource1.Title = "输入数据区域 "
            '
            'Label11
            '
            resources.ApplyResources(Me.Label11, "Label11")
            Me.Label11.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label11.Name = "Label11"
            '
            'Label6
            '
            resources.ApplyResources(Me.Label6, "Label6")
            Me.Label6.Name = "Label6"
            '
            'PictureInfo7
            '
            resources.ApplyResources(Me.PictureInfo7, "PictureInfo7")
            Me.PictureInfo7.Name = "PictureInfo7"
            Me.PictureInfo7.TabStop = False
            '
            'txtRngData1
            '
            resources.ApplyResources(Me.txtRngData1, "txtRngData1")
            Me.txtRngData1.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngData1.AllowOneCell = False
            Me.txtRngData1.Name = "txtRngData1"
            Me.txtRngData1.Prompt = "待查找数据的区域"
            Me.txtRngData1.Title = "输入数据区域 "
            '
            'PictureInfo8
            '
            resources.ApplyResources(Me.PictureInfo8, "PictureInfo8")
            Me.PictureInfo8.Name = "PictureInfo8"
            Me.PictureInfo8.TabStop = False
            '
            'Label5
            '
            resources.ApplyResources(Me.Label5, "Label5")
            Me.Label5.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label5.Name = "Label5"
            '
            'CtlNum8
            '
            resources.ApplyResources(Me.CtlNum8, "CtlNum8")
            Me.CtlNum8.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum8.IsOptional = False
            Me.CtlNum8.Name = "CtlNum8"
            '
            'cmbFormula1
            '
            resources.ApplyResources(Me.cmbFormula1, "cmbFormula1")
            Me.cmbFormula1.FormattingEnabled = True
            Me.cmbFormula1.Name = "cmbFormula1"
            '
            'ckFormula1
            '
            resources.ApplyResources(Me.ckFormula1, "ckFormula1")
            Me.ckFormula1.Name = "ckFormula1"
            Me.ckFormula1.UseVisualStyleBackColor = True
            '
            'GroupBox2
            '
            resources.ApplyResources(Me.GroupBox2, "GroupBox2")
            Me.GroupBox2.BackColor = System.Drawing.Color.White
            Me.GroupBox2.Controls.Add(Me.PictureBox31)
            Me.GroupBox2.Name = "GroupBox2"
            Me.GroupBox2.TabStop = False
            '
            'PictureBox31
            '
            resources.ApplyResources(Me.PictureBox31, "PictureBox31")
            Me.PictureBox31.Image = My.Resources.Resources.白色
            Me.PictureBox31.Name = "PictureBox31"
            Me.PictureBox31.TabStop = False
            '
            'ckMulResult1
            '
            resources.ApplyResources(Me.ckMulResult1, "ckMulResult1")
            Me.ckMulResult1.Name = "ckMulResult1"
            Me.ckMulResult1.UseVisualStyleBackColor = True
            '
            'CheckBox5
            '
            resources.ApplyResources(Me.CheckBox5, "CheckBox5")
            Me.CheckBox5.Name = "CheckBox5"
            Me.CheckBox5.UseVisualStyleBackColor = True
            '
            'btnOk1
            '
            resources.ApplyResources(Me.btnOk1, "btnOk1")
            Me.btnOk1.Name = "btnOk1"
            Me.btnOk1.UseVisualStyleBackColor = True
            '
            'btnClose1
            '
            resources.ApplyResources(Me.btnClose1, "btnClose1")
            Me.btnClose1.Name = "btnClose1"
            Me.btnClose1.UseVisualStyleBackColor = True
            '
            'TabPage3
            '
            resources.ApplyResources(Me.TabPage3, "TabPage3")
            Me.TabPage3.Controls.Add(Me.GroupBox1)
            Me.TabPage3.Controls.Add(Me.cmbMulResultDir2)
            Me.TabPage3.Controls.Add(Me.cmbFormula2)
            Me.TabPage3.Controls.Add(Me.ckFormula2)
            Me.TabPage3.Controls.Add(Me.ckMulResult2)
            Me.TabPage3.Controls.Add(Me.GroupBox5)
            Me.TabPage3.Controls.Add(Me.GroupBox6)
            Me.TabPage3.Controls.Add(Me.CheckBox9)
            Me.TabPage3.Controls.Add(Me.btnOk2)
            Me.TabPage3.Controls.Add(Me.btnClose2)
            Me.TabPage3.Name = "TabPage3"
            Me.TabPage3.UseVisualStyleBackColor = True
            '
            'GroupBox1
            '
            resources.ApplyResources(Me.GroupBox1, "GroupBox1")
            Me.GroupBox1.Controls.Add(Me.PictureInfo9)
            Me.GroupBox1.Controls.Add(Me.PictureInfo12)
            Me.GroupBox1.Controls.Add(Me.Label22)
            Me.GroupBox1.Controls.Add(Me.Label26)
            Me.GroupBox1.Controls.Add(Me.Label20)
            Me.GroupBox1.Controls.Add(Me.CtlNum11)
            Me.GroupBox1.Controls.Add(Me.txtRngRlt2)
            Me.GroupBox1.Controls.Add(Me.txtRngCondDes2)
            Me.GroupBox1.Controls.Add(Me.Label23)
            Me.GroupBox1.Controls.Add(Me.CtlNum10)
            Me.GroupBox1.Name = "GroupBox1"
            Me.GroupBox1.TabStop = False
            '
            'PictureInfo9
            '
            resources.ApplyResources(Me.PictureInfo9, "PictureInfo9")
            Me.PictureInfo9.Name = "PictureInfo9"
            Me.PictureInfo9.TabStop = False
            '
            'PictureInfo12
            '
            resources.ApplyResources(Me.PictureInfo12, "PictureInfo12")
            Me.PictureInfo12.Name = "PictureInfo12"
            Me.PictureInfo12.TabStop = False
            '
            'Label22
            '
            resources.ApplyResources(Me.Label22, "Label22")
            Me.Label22.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label22.Name = "Label22"
            '
            'Label26
            '
            resources.ApplyResources(Me.Label26, "Label26")
            Me.Label26.Name = "Label26"
            '
            'Label20
            '
            resources.ApplyResources(Me.Label20, "Label20")
            Me.Label20.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label20.Name = "Label20"
            '
            'CtlNum11
            '
            resources.ApplyResources(Me.CtlNum11, "CtlNum11")
            Me.CtlNum11.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum11.IsOptional = False
            Me.CtlNum11.Name = "CtlNum11"
            '
            'txtRngRlt2
            '
            resources.ApplyResources(Me.txtRngRlt2, "txtRngRlt2")
            Me.txtRngRlt2.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngRlt2.AllowOneCell = False
            Me.txtRngRlt2.Name = "txtRngRlt2"
            Me.txtRngRlt2.Prompt = "待查找数据的区域"
            Me.txtRngRlt2.Title = "输入数据区域 "
            '
            'txtRngCondDes2
            '
            resources.ApplyResources(Me.txtRngCondDes2, "txtRngCondDes2")
            Me.txtRngCondDes2.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngCondDes2.AllowOneCell = False
            Me.txtRngCondDes2.Name = "txtRngCondDes2"
            Me.txtRngCondDes2.Prompt = "待查找数据的区域"
            Me.txtRngCondDes2.Title = "输入数据区域 "
            '
            'Label23
            '
            resources.ApplyResources(Me.Label23, "Label23")
            Me.Label23.Name = "Label23"
            '
            'CtlNum10
            '
            resources.ApplyResources(Me.CtlNum10, "CtlNum10")
            Me.CtlNum10.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum10.IsOptional = False
            Me.CtlNum10.Name = "CtlNum10"
            '
            'cmbMulResultDir2
            '
            resources.ApplyResources(Me.cmbMulResultDir2, "cmbMulResultDir2")
            Me.cmbMulResultDir2.FormattingEnabled = True
            Me.cmbMulResultDir2.Name = "cmbMulResultDir2"
            '
            'cmbFormula2
            '
            resources.ApplyResources(Me.cmbFormula2, "cmbFormula2")
            Me.cmbFormula2.FormattingEnabled = True
            Me.cmbFormula2.Name = "cmbFormula2"
            '
            'ckFormula2
            '
            resources.ApplyResources(Me.ckFormula2, "ckFormula2")
            Me.ckFormula2.Name = "ckFormula2"
            Me.ckFormula2.UseVisualStyleBackColor = True
            '
            'ckMulResult2
            '
            resources.ApplyResources(Me.ckMulResult2, "ckMulResult2")
            Me.ckMulResult2.Name = "ckMulResult2"
            Me.ckMulResult2.UseVisualStyleBackColor = True
            '
            'GroupBox5
            '
            resources.ApplyResources(Me.GroupBox5, "GroupBox5")
            Me.GroupBox5.Controls.Add(Me.PictureInfo14)
            Me.GroupBox5.Controls.Add(Me.Label29)
            Me.GroupBox5.Controls.Add(Me.txtSheets2)
            Me.GroupBox5.Controls.Add(Me.Label30)
            Me.GroupBox5.Controls.Add(Me.CtlNum9)
            Me.GroupBox5.Controls.Add(Me.Label19)
            Me.GroupBox5.Controls.Add(Me.txtRngData2)
            Me.GroupBox5.Controls.Add(Me.Label21)
            Me.GroupBox5.Controls.Add(Me.txtRngCondSource2)
            Me.GroupBox5.Controls.Add(Me.PictureInfo10)
            Me.GroupBox5.Controls.Add(Me.Label24)
            Me.GroupBox5.Controls.Add(Me.CtlNum12)
            Me.GroupBox5.Controls.Add(Me.PictureInfo11)
            Me.GroupBox5.Controls.Add(Me.Label18)
            Me.GroupBox5.Name = "GroupBox5"
            Me.GroupBox5.TabStop = False
            '
            'PictureInfo14
            '
            resources.ApplyResources(Me.PictureInfo14, "PictureInfo14")
            Me.PictureInfo14.Name = "PictureInfo14"
            Me.PictureInfo14.TabStop = False
            '
            'Label29
            '
            resources.ApplyResources(Me.Label29, "Label29")
            Me.Label29.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label29.Name = "Label29"
            '
            'txtSheets2
            '
            resources.ApplyResources(Me.txtSheets2, "txtSheets2")
            Me.txtSheets2.Name = "txtSheets2"
            '
            'Label30
            '
            resources.ApplyResources(Me.Label30, "Label30")
            Me.Label30.Name = "Label30"
            '
            'CtlNum9
            '
            resources.ApplyResources(Me.CtlNum9, "CtlNum9")
            Me.CtlNum9.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum9.IsOptional = False
            Me.CtlNum9.Name = "CtlNum9"
            '
            'Label19
            '
            resources.ApplyResources(Me.Label19, "Label19")
            Me.Label19.Name = "Label19"
            '
            'txtRngData2
            '
            resources.ApplyResources(Me.txtRngData2, "txtRngData2")
            Me.txtRngData2.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngData2.AllowOneCell = False
            Me.txtRngData2.Name = "txtRngData2"
            Me.txtRngData2.Prompt = "待查找数据的区域"
            Me.txtRngData2.Title = "输入数据区域 "
            '
            'Label21
            '
            resources.ApplyResources(Me.Label21, "Label21")
            Me.Label21.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label21.Name = "Label21"
            '
            'txtRngCondSource2
            '
            resources.ApplyResources(Me.txtRngCondSource2, "txtRngCondSource2")
            Me.txtRngCondSource2.AddressStyle = VelnoMex.Component.RangeAddressStyle.AbsoluteRowAndColumn
            Me.txtRngCondSource2.AllowOneCell = False
            Me.txtRngCondSource2.Name = "txtRngCondSource2"
            Me.txtRngCondSource2.Prompt = "待查找数据的区域"
            Me.txtRngCondSource2.Title = "输入数据区域 "
            '
            'PictureInfo10
            '
            resources.ApplyResources(Me.PictureInfo10, "PictureInfo10")
            Me.PictureInfo10.Name = "PictureInfo10"
            Me.PictureInfo10.TabStop = False
            '
            'Label24
            '
            resources.ApplyResources(Me.Label24, "Label24")
            Me.Label24.Name = "Label24"
            '
            'CtlNum12
            '
            resources.ApplyResources(Me.CtlNum12, "CtlNum12")
            Me.CtlNum12.BackColor = System.Drawing.Color.Transparent
            Me.CtlNum12.IsOptional = False
            Me.CtlNum12.Name = "CtlNum12"
            '
            'PictureInfo11
            '
            resources.ApplyResources(Me.PictureInfo11, "PictureInfo11")
            Me.PictureInfo11.Name = "PictureInfo11"
            Me.PictureInfo11.TabStop = False
            '
            'Label18
            '
            resources.ApplyResources(Me.Label18, "Label18")
            Me.Label18.ForeColor = System.Drawing.Color.DarkGreen
            Me.Label18.Name = "Label18"
            '
            'GroupBox6
            '
            resources.ApplyResources(Me.GroupBox6, "GroupBox6")
            Me.GroupBox6.BackColor = System.Drawing.Color.White
            Me.GroupBox6.Controls.Add(Me.PictureBox32)
            Me.GroupBox6.Name = "GroupBox6"
            Me.GroupBox6.TabStop = False
            '
            'PictureBox32
            '
            resources.ApplyResources(Me.PictureBox32, "PictureBox32")
            Me.PictureBox32.Image = My.Resources.Resources.白色
            Me.PictureBox32.Name = "PictureBox32"
            Me.PictureBox32.TabStop = False
            '
            'CheckBox9
            '
            resources.ApplyResources(Me.CheckBox9, "CheckBox9")
            Me.CheckBox9.Name = "CheckBox9"
            Me.CheckBox9.UseVisualStyleBackColor = True
            '
            'btnOk2
            '
            resources.ApplyResources(Me.btnOk2, "btnOk2")
            Me.btnOk2.Name = "btnOk2"
            Me.btnOk2.UseVisualStyleBackColor = True
            '
            'btnClose2
            '
            resources.ApplyResources(Me.btnClose2, "btnClose2")
            Me.btnClose2.Name = "btnClose2"
            Me.btnClose2.UseVisualStyleBackColor = True
            '
            'MatchOneCol_Form
            '
            Me.AcceptButton = Me.btnOk
            resources.ApplyResources(Me, "$this")
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.tabSingleFind)
            Me.Name = "MatchOneCol_Form"
            Me.tabSingleFind.ResumeLayout(False)
            Me.TabPage1.ResumeLayout(False)
            Me.TabPage1.PerformLayout()
            Me.pnlSheets.ResumeLayout(False)
            Me.pnlSheets.PerformLayout()
            CType(Me.PictureInfo17, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox3.ResumeLayout(False)
            CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox4.ResumeLayout(False)
            Me.GroupBox4.PerformLayout()
            CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage2.ResumeLayout(False)
            Me.TabPage2.PerformLayout()
            Me.GroupBox13.ResumeLayout(False)
            Me.GroupBox13.PerformLayout()
            CType(Me.PictureInfo13, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox7.ResumeLayout(False)
            Me.GroupBox7.PerformLayout()
            CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo8, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox2.ResumeLayout(False)
            CType(Me.PictureBox31, System.ComponentModel.ISupportInitialize).EndInit()
            Me.TabPage3.ResumeLayout(False)
            Me.TabPage3.PerformLayout()
            Me.GroupBox1.ResumeLayout(False)
            Me.GroupBox1.PerformLayout()
            CType(Me.PictureInfo9, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo12, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox5.ResumeLayout(False)
            Me.GroupBox5.PerformLayout()
            CType(Me.PictureInfo14, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo10, System.ComponentModel.ISupportInitialize).EndInit()
            CType(Me.PictureInfo11, System.ComponentModel.ISupportInitialize).EndInit()
            Me.GroupBox6.ResumeLayout(False)
            CType(Me.PictureBox32, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
