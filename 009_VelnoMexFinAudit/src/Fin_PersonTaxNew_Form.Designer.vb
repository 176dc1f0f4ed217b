<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fin_PersonTaxNew_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fin_PersonTaxNew_Form))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ckAvgTax = New System.Windows.Forms.CheckBox()
        Me.txtDeduct = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.lblDeduct = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.lblSpecial = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.txtSpecial = New System.Windows.Forms.TextBox()
        Me.txtTotalDeduct = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.lblTotalDeduct = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtTotalSpecial = New System.Windows.Forms.TextBox()
        Me.lblTotalSpecial = New System.Windows.Forms.Label()
        Me.lblTaxed = New System.Windows.Forms.Label()
        Me.txtTaxed = New System.Windows.Forms.TextBox()
        Me.lblTMY = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbMonth = New System.Windows.Forms.ComboBox()
        Me.lblTotalMoney = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtToTalMoney = New System.Windows.Forms.TextBox()
        Me.cbMoneyType = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblMonth = New System.Windows.Forms.Label()
        Me.txtMoney = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lblTtlTax = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblTax = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtMoneyAfter = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTotalTax = New System.Windows.Forms.Label()
        Me.txtTotalTax = New System.Windows.Forms.TextBox()
        Me.txtTax = New System.Windows.Forms.TextBox()
        Me.btnExit1 = New System.Windows.Forms.Button()
        Me.btnProc = New System.Windows.Forms.Button()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ckFormula = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.trngDeduct = New VelnoMex.Component.Textbox_rng()
        Me.trngTotalTaxed = New VelnoMex.Component.Textbox_rng()
        Me.trngTotalDeduct = New VelnoMex.Component.Textbox_rng()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.trngTotalMoney = New VelnoMex.Component.Textbox_rng()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cbMoneyType2 = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.trngMoney = New VelnoMex.Component.Textbox_rng()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.trngTotalTax = New VelnoMex.Component.Textbox_rng()
        Me.trngAfterTax = New VelnoMex.Component.Textbox_rng()
        Me.trngTax = New VelnoMex.Component.Textbox_rng()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lblTotalTax2 = New System.Windows.Forms.Label()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.btnExit2 = New System.Windows.Forms.Button()
        Me.btnBProc = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(583, 15)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(381, 420)
        Me.GroupBox3.TabIndex = 40
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "说明"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Samples.PersonTax
        Me.PictureBox1.Location = New System.Drawing.Point(4, 22)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(373, 394)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(16, 15)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(559, 420)
        Me.TabControl1.TabIndex = 39
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.btnExit1)
        Me.TabPage2.Controls.Add(Me.btnProc)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage2.Size = New System.Drawing.Size(551, 391)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "个税计算"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Panel1)
        Me.GroupBox4.Controls.Add(Me.lblTMY)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.cbMonth)
        Me.GroupBox4.Controls.Add(Me.lblTotalMoney)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.txtToTalMoney)
        Me.GroupBox4.Controls.Add(Me.cbMoneyType)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.lblMonth)
        Me.GroupBox4.Controls.Add(Me.txtMoney)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(537, 209)
        Me.GroupBox4.TabIndex = 29
        Me.GroupBox4.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ckAvgTax)
        Me.Panel1.Controls.Add(Me.txtDeduct)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.lblDeduct)
        Me.Panel1.Controls.Add(Me.Label30)
        Me.Panel1.Controls.Add(Me.lblSpecial)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.txtSpecial)
        Me.Panel1.Controls.Add(Me.txtTotalDeduct)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.lblTotalDeduct)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.txtTotalSpecial)
        Me.Panel1.Controls.Add(Me.lblTotalSpecial)
        Me.Panel1.Controls.Add(Me.lblTaxed)
        Me.Panel1.Controls.Add(Me.txtTaxed)
        Me.Panel1.Location = New System.Drawing.Point(13, 87)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(518, 116)
        Me.Panel1.TabIndex = 50
        '
        'ckAvgTax
        '
        Me.ckAvgTax.AutoSize = True
        Me.ckAvgTax.Location = New System.Drawing.Point(92, 79)
        Me.ckAvgTax.Name = "ckAvgTax"
        Me.ckAvgTax.Size = New System.Drawing.Size(89, 19)
        Me.ckAvgTax.TabIndex = 50
        Me.ckAvgTax.Text = "税款平摊"
        Me.ckAvgTax.UseVisualStyleBackColor = True
        '
        'txtDeduct
        '
        Me.txtDeduct.Location = New System.Drawing.Point(92, 0)
        Me.txtDeduct.Name = "txtDeduct"
        Me.txtDeduct.Size = New System.Drawing.Size(140, 25)
        Me.txtDeduct.TabIndex = 27
        Me.txtDeduct.Tag = "本期扣减"
        Me.txtDeduct.Text = "0.00"
        Me.txtDeduct.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(489, 79)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(22, 15)
        Me.Label31.TabIndex = 49
        Me.Label31.Text = "元"
        '
        'lblDeduct
        '
        Me.lblDeduct.AutoSize = True
        Me.lblDeduct.Location = New System.Drawing.Point(4, 3)
        Me.lblDeduct.Name = "lblDeduct"
        Me.lblDeduct.Size = New System.Drawing.Size(75, 15)
        Me.lblDeduct.TabIndex = 26
        Me.lblDeduct.Text = "本期扣减:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(489, 41)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(22, 15)
        Me.Label30.TabIndex = 48
        Me.Label30.Text = "元"
        '
        'lblSpecial
        '
        Me.lblSpecial.AutoSize = True
        Me.lblSpecial.Location = New System.Drawing.Point(4, 41)
        Me.lblSpecial.Name = "lblSpecial"
        Me.lblSpecial.Size = New System.Drawing.Size(75, 15)
        Me.lblSpecial.TabIndex = 35
        Me.lblSpecial.Text = "专项扣除:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(489, 3)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(22, 15)
        Me.Label29.TabIndex = 47
        Me.Label29.Text = "元"
        '
        'txtSpecial
        '
        Me.txtSpecial.Location = New System.Drawing.Point(92, 38)
        Me.txtSpecial.Name = "txtSpecial"
        Me.txtSpecial.Size = New System.Drawing.Size(140, 25)
        Me.txtSpecial.TabIndex = 36
        Me.txtSpecial.Tag = "专项扣除"
        Me.txtSpecial.Text = "0.00"
        Me.txtSpecial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTotalDeduct
        '
        Me.txtTotalDeduct.Location = New System.Drawing.Point(354, 0)
        Me.txtTotalDeduct.Name = "txtTotalDeduct"
        Me.txtTotalDeduct.Size = New System.Drawing.Size(129, 25)
        Me.txtTotalDeduct.TabIndex = 38
        Me.txtTotalDeduct.Tag = "累计扣减"
        Me.txtTotalDeduct.Text = "0.00"
        Me.txtTotalDeduct.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(238, 41)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(22, 15)
        Me.Label27.TabIndex = 45
        Me.Label27.Text = "元"
        '
        'lblTotalDeduct
        '
        Me.lblTotalDeduct.AutoSize = True
        Me.lblTotalDeduct.Location = New System.Drawing.Point(266, 3)
        Me.lblTotalDeduct.Name = "lblTotalDeduct"
        Me.lblTotalDeduct.Size = New System.Drawing.Size(82, 15)
        Me.lblTotalDeduct.TabIndex = 37
        Me.lblTotalDeduct.Text = "累计扣减："
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(238, 3)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(22, 15)
        Me.Label26.TabIndex = 44
        Me.Label26.Text = "元"
        '
        'txtTotalSpecial
        '
        Me.txtTotalSpecial.Location = New System.Drawing.Point(354, 38)
        Me.txtTotalSpecial.Name = "txtTotalSpecial"
        Me.txtTotalSpecial.Size = New System.Drawing.Size(129, 25)
        Me.txtTotalSpecial.TabIndex = 40
        Me.txtTotalSpecial.Tag = "累计专项"
        Me.txtTotalSpecial.Text = "0.00"
        Me.txtTotalSpecial.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalSpecial
        '
        Me.lblTotalSpecial.AutoSize = True
        Me.lblTotalSpecial.Location = New System.Drawing.Point(266, 41)
        Me.lblTotalSpecial.Name = "lblTotalSpecial"
        Me.lblTotalSpecial.Size = New System.Drawing.Size(82, 15)
        Me.lblTotalSpecial.TabIndex = 39
        Me.lblTotalSpecial.Text = "累计专项："
        '
        'lblTaxed
        '
        Me.lblTaxed.AutoSize = True
        Me.lblTaxed.Location = New System.Drawing.Point(266, 79)
        Me.lblTaxed.Name = "lblTaxed"
        Me.lblTaxed.Size = New System.Drawing.Size(82, 15)
        Me.lblTaxed.TabIndex = 41
        Me.lblTaxed.Text = "已缴税款："
        '
        'txtTaxed
        '
        Me.txtTaxed.Location = New System.Drawing.Point(354, 76)
        Me.txtTaxed.Name = "txtTaxed"
        Me.txtTaxed.Size = New System.Drawing.Size(129, 25)
        Me.txtTaxed.TabIndex = 42
        Me.txtTaxed.Tag = "已缴税款"
        Me.txtTaxed.Text = "0.00"
        Me.txtTaxed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTMY
        '
        Me.lblTMY.AutoSize = True
        Me.lblTMY.Location = New System.Drawing.Point(502, 60)
        Me.lblTMY.Name = "lblTMY"
        Me.lblTMY.Size = New System.Drawing.Size(22, 15)
        Me.lblTMY.TabIndex = 46
        Me.lblTMY.Text = "元"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(250, 60)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(22, 15)
        Me.Label25.TabIndex = 43
        Me.Label25.Text = "元"
        '
        'cbMonth
        '
        Me.cbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMonth.FormattingEnabled = True
        Me.cbMonth.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12"})
        Me.cbMonth.Location = New System.Drawing.Point(367, 18)
        Me.cbMonth.Name = "cbMonth"
        Me.cbMonth.Size = New System.Drawing.Size(129, 23)
        Me.cbMonth.TabIndex = 34
        '
        'lblTotalMoney
        '
        Me.lblTotalMoney.AutoSize = True
        Me.lblTotalMoney.Location = New System.Drawing.Point(279, 60)
        Me.lblTotalMoney.Name = "lblTotalMoney"
        Me.lblTotalMoney.Size = New System.Drawing.Size(82, 15)
        Me.lblTotalMoney.TabIndex = 32
        Me.lblTotalMoney.Text = "累计金额："
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(82, 15)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "收入类型："
        '
        'txtToTalMoney
        '
        Me.txtToTalMoney.Location = New System.Drawing.Point(367, 54)
        Me.txtToTalMoney.Name = "txtToTalMoney"
        Me.txtToTalMoney.Size = New System.Drawing.Size(129, 25)
        Me.txtToTalMoney.TabIndex = 33
        Me.txtToTalMoney.Tag = "累计金额"
        Me.txtToTalMoney.Text = "0.00"
        Me.txtToTalMoney.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cbMoneyType
        '
        Me.cbMoneyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMoneyType.FormattingEnabled = True
        Me.cbMoneyType.Items.AddRange(New Object() {"工资、月薪", "年终奖", "劳务报酬", "稿酬所得"})
        Me.cbMoneyType.Location = New System.Drawing.Point(104, 18)
        Me.cbMoneyType.Name = "cbMoneyType"
        Me.cbMoneyType.Size = New System.Drawing.Size(141, 23)
        Me.cbMoneyType.TabIndex = 21
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 57)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(82, 15)
        Me.Label15.TabIndex = 28
        Me.Label15.Text = "税前金额："
        '
        'lblMonth
        '
        Me.lblMonth.AutoSize = True
        Me.lblMonth.Location = New System.Drawing.Point(279, 21)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(82, 15)
        Me.lblMonth.TabIndex = 30
        Me.lblMonth.Text = "纳税期数："
        '
        'txtMoney
        '
        Me.txtMoney.Location = New System.Drawing.Point(104, 53)
        Me.txtMoney.Name = "txtMoney"
        Me.txtMoney.Size = New System.Drawing.Size(140, 25)
        Me.txtMoney.TabIndex = 29
        Me.txtMoney.Tag = "税前金额"
        Me.txtMoney.Text = "0.00"
        Me.txtMoney.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblTtlTax)
        Me.GroupBox2.Controls.Add(Me.Label33)
        Me.GroupBox2.Controls.Add(Me.Label32)
        Me.GroupBox2.Controls.Add(Me.lblTax)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.Label22)
        Me.GroupBox2.Controls.Add(Me.txtMoneyAfter)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.lblTotalTax)
        Me.GroupBox2.Controls.Add(Me.txtTotalTax)
        Me.GroupBox2.Controls.Add(Me.txtTax)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 222)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(537, 100)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "结果"
        '
        'lblTtlTax
        '
        Me.lblTtlTax.AutoSize = True
        Me.lblTtlTax.Location = New System.Drawing.Point(500, 30)
        Me.lblTtlTax.Name = "lblTtlTax"
        Me.lblTtlTax.Size = New System.Drawing.Size(22, 15)
        Me.lblTtlTax.TabIndex = 46
        Me.lblTtlTax.Text = "元"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(250, 63)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(22, 15)
        Me.Label33.TabIndex = 45
        Me.Label33.Text = "元"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(250, 30)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(22, 15)
        Me.Label32.TabIndex = 44
        Me.Label32.Text = "元"
        '
        'lblTax
        '
        Me.lblTax.AutoSize = True
        Me.lblTax.Font = New System.Drawing.Font("宋体", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblTax.Location = New System.Drawing.Point(367, 61)
        Me.lblTax.Name = "lblTax"
        Me.lblTax.Size = New System.Drawing.Size(75, 20)
        Me.lblTax.TabIndex = 31
        Me.lblTax.Text = "      "
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(279, 66)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(82, 15)
        Me.Label23.TabIndex = 30
        Me.Label23.Text = "适用税率："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(16, 66)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(82, 15)
        Me.Label22.TabIndex = 28
        Me.Label22.Text = "税后金额："
        '
        'txtMoneyAfter
        '
        Me.txtMoneyAfter.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtMoneyAfter.Location = New System.Drawing.Point(104, 60)
        Me.txtMoneyAfter.Name = "txtMoneyAfter"
        Me.txtMoneyAfter.ReadOnly = True
        Me.txtMoneyAfter.Size = New System.Drawing.Size(140, 25)
        Me.txtMoneyAfter.TabIndex = 29
        Me.txtMoneyAfter.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 144)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 15)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "Label13"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(77, 144)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(100, 25)
        Me.TextBox4.TabIndex = 27
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 30)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 15)
        Me.Label10.TabIndex = 22
        Me.Label10.Text = "应缴税款："
        '
        'lblTotalTax
        '
        Me.lblTotalTax.AutoSize = True
        Me.lblTotalTax.Location = New System.Drawing.Point(279, 30)
        Me.lblTotalTax.Name = "lblTotalTax"
        Me.lblTotalTax.Size = New System.Drawing.Size(82, 15)
        Me.lblTotalTax.TabIndex = 24
        Me.lblTotalTax.Text = "累计税款："
        '
        'txtTotalTax
        '
        Me.txtTotalTax.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTotalTax.Location = New System.Drawing.Point(367, 24)
        Me.txtTotalTax.Name = "txtTotalTax"
        Me.txtTotalTax.ReadOnly = True
        Me.txtTotalTax.Size = New System.Drawing.Size(129, 25)
        Me.txtTotalTax.TabIndex = 25
        '
        'txtTax
        '
        Me.txtTax.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.txtTax.Location = New System.Drawing.Point(104, 24)
        Me.txtTax.Name = "txtTax"
        Me.txtTax.ReadOnly = True
        Me.txtTax.Size = New System.Drawing.Size(140, 25)
        Me.txtTax.TabIndex = 23
        Me.txtTax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnExit1
        '
        Me.btnExit1.Location = New System.Drawing.Point(410, 336)
        Me.btnExit1.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit1.Name = "btnExit1"
        Me.btnExit1.Size = New System.Drawing.Size(107, 39)
        Me.btnExit1.TabIndex = 19
        Me.btnExit1.Text = "退出"
        Me.btnExit1.UseVisualStyleBackColor = True
        '
        'btnProc
        '
        Me.btnProc.Location = New System.Drawing.Point(27, 336)
        Me.btnProc.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProc.Name = "btnProc"
        Me.btnProc.Size = New System.Drawing.Size(107, 39)
        Me.btnProc.TabIndex = 18
        Me.btnProc.Text = "计算"
        Me.btnProc.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ckFormula)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.LinkLabel1)
        Me.TabPage1.Controls.Add(Me.btnExit2)
        Me.TabPage1.Controls.Add(Me.btnBProc)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4)
        Me.TabPage1.Size = New System.Drawing.Size(551, 391)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "批量个税计算"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ckFormula
        '
        Me.ckFormula.AutoSize = True
        Me.ckFormula.Checked = True
        Me.ckFormula.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFormula.Location = New System.Drawing.Point(297, 342)
        Me.ckFormula.Name = "ckFormula"
        Me.ckFormula.Size = New System.Drawing.Size(89, 19)
        Me.ckFormula.TabIndex = 51
        Me.ckFormula.Text = "保存公式"
        Me.ckFormula.UseVisualStyleBackColor = True
        Me.ckFormula.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.cbMoneyType2)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.trngMoney)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.PictureInfo1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(537, 209)
        Me.GroupBox1.TabIndex = 31
        Me.GroupBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.PictureInfo3)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.PictureInfo2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.trngDeduct)
        Me.Panel2.Controls.Add(Me.trngTotalTaxed)
        Me.Panel2.Controls.Add(Me.trngTotalDeduct)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.trngTotalMoney)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.Label14)
        Me.Panel2.Location = New System.Drawing.Point(13, 87)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(518, 116)
        Me.Panel2.TabIndex = 50
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(266, 43)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(187, 15)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "本期五险一金等要扣减金额"
        '
        'PictureInfo3
        '
        Me.PictureInfo3.Image = CType(resources.GetObject("PictureInfo3.Image"), System.Drawing.Image)
        Me.PictureInfo3.Location = New System.Drawing.Point(238, 43)
        Me.PictureInfo3.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo3.TabIndex = 49
        Me.PictureInfo3.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(266, 83)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(233, 15)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "免征金额+五险一金+专项扣除累计"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(238, 79)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo2.TabIndex = 47
        Me.PictureInfo2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 15)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "本期扣减:"
        '
        'trngDeduct
        '
        Me.trngDeduct.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngDeduct.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngDeduct.Location = New System.Drawing.Point(93, 39)
        Me.trngDeduct.Margin = New System.Windows.Forms.Padding(5)
        Me.trngDeduct.Prompt = "选择单元格"
        Me.trngDeduct.Title = "在Excel中选取"
        Me.trngDeduct.Name = "trngDeduct"
        Me.trngDeduct.Size = New System.Drawing.Size(140, 26)
        Me.trngDeduct.TabIndex = 45
        Me.trngDeduct.Tag = "本期扣减"
        '
        'trngTotalTaxed
        '
        Me.trngTotalTaxed.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngTotalTaxed.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngTotalTaxed.Location = New System.Drawing.Point(351, 3)
        Me.trngTotalTaxed.Margin = New System.Windows.Forms.Padding(5)
        Me.trngTotalTaxed.Prompt = "选择单元格"
        Me.trngTotalTaxed.Title = "在Excel中选取"
        Me.trngTotalTaxed.Name = "trngTotalTaxed"
        Me.trngTotalTaxed.Size = New System.Drawing.Size(141, 26)
        Me.trngTotalTaxed.TabIndex = 44
        Me.trngTotalTaxed.Tag = "已缴税款"
        '
        'trngTotalDeduct
        '
        Me.trngTotalDeduct.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngTotalDeduct.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngTotalDeduct.Location = New System.Drawing.Point(93, 75)
        Me.trngTotalDeduct.Margin = New System.Windows.Forms.Padding(5)
        Me.trngTotalDeduct.Prompt = "选择单元格"
        Me.trngTotalDeduct.Title = "在Excel中选取"
        Me.trngTotalDeduct.Name = "trngTotalDeduct"
        Me.trngTotalDeduct.Size = New System.Drawing.Size(141, 26)
        Me.trngTotalDeduct.TabIndex = 42
        Me.trngTotalDeduct.Tag = "累计扣除"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 15)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "累计扣除："
        '
        'trngTotalMoney
        '
        Me.trngTotalMoney.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngTotalMoney.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngTotalMoney.Location = New System.Drawing.Point(91, 3)
        Me.trngTotalMoney.Margin = New System.Windows.Forms.Padding(5)
        Me.trngTotalMoney.Prompt = "选择单元格"
        Me.trngTotalMoney.Title = "在Excel中选取"
        Me.trngTotalMoney.Name = "trngTotalMoney"
        Me.trngTotalMoney.Size = New System.Drawing.Size(141, 26)
        Me.trngTotalMoney.TabIndex = 0
        Me.trngTotalMoney.Tag = "累计金额"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(5, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(82, 15)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "累计金额："
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(266, 7)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 15)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "已缴税款："
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(16, 21)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(82, 15)
        Me.Label19.TabIndex = 20
        Me.Label19.Text = "收入类型："
        '
        'cbMoneyType2
        '
        Me.cbMoneyType2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMoneyType2.FormattingEnabled = True
        Me.cbMoneyType2.Items.AddRange(New Object() {"工资、月薪", "年终奖", "劳务报酬", "稿酬所得"})
        Me.cbMoneyType2.Location = New System.Drawing.Point(104, 18)
        Me.cbMoneyType2.Name = "cbMoneyType2"
        Me.cbMoneyType2.Size = New System.Drawing.Size(141, 23)
        Me.cbMoneyType2.TabIndex = 21
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(16, 57)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(82, 15)
        Me.Label20.TabIndex = 28
        Me.Label20.Text = "税前金额："
        '
        'trngMoney
        '
        Me.trngMoney.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngMoney.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngMoney.Location = New System.Drawing.Point(104, 53)
        Me.trngMoney.Margin = New System.Windows.Forms.Padding(5)
        Me.trngMoney.Prompt = "选择单元格"
        Me.trngMoney.Title = "在Excel中选取"
        Me.trngMoney.Name = "trngMoney"
        Me.trngMoney.Size = New System.Drawing.Size(141, 26)
        Me.trngMoney.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(279, 57)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 15)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "选一个单元格"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(251, 53)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo1.TabIndex = 10
        Me.PictureInfo1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.trngTotalTax)
        Me.GroupBox5.Controls.Add(Me.trngAfterTax)
        Me.GroupBox5.Controls.Add(Me.trngTax)
        Me.GroupBox5.Controls.Add(Me.Label37)
        Me.GroupBox5.Controls.Add(Me.Label38)
        Me.GroupBox5.Controls.Add(Me.TextBox10)
        Me.GroupBox5.Controls.Add(Me.Label39)
        Me.GroupBox5.Controls.Add(Me.lblTotalTax2)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 222)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(537, 100)
        Me.GroupBox5.TabIndex = 30
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "结果"
        '
        'trngTotalTax
        '
        Me.trngTotalTax.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngTotalTax.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngTotalTax.Location = New System.Drawing.Point(365, 20)
        Me.trngTotalTax.Margin = New System.Windows.Forms.Padding(5)
        Me.trngTotalTax.Prompt = "选择单元格"
        Me.trngTotalTax.Title = "在Excel中选取"
        Me.trngTotalTax.Name = "trngTotalTax"
        Me.trngTotalTax.Size = New System.Drawing.Size(140, 26)
        Me.trngTotalTax.TabIndex = 45
        Me.trngTotalTax.Tag = "累计税款"
        '
        'trngAfterTax
        '
        Me.trngAfterTax.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngAfterTax.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngAfterTax.Location = New System.Drawing.Point(104, 63)
        Me.trngAfterTax.Margin = New System.Windows.Forms.Padding(5)
        Me.trngAfterTax.Prompt = "选择单元格"
        Me.trngAfterTax.Title = "在Excel中选取"
        Me.trngAfterTax.Name = "trngAfterTax"
        Me.trngAfterTax.Size = New System.Drawing.Size(140, 26)
        Me.trngAfterTax.TabIndex = 46
        Me.trngAfterTax.Tag = "税后金额"
        '
        'trngTax
        '
        Me.trngTax.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.trngTax.AddressStyle = VelnoMex.Component.RangeAddressStyle.XY
        Me.trngTax.Location = New System.Drawing.Point(104, 20)
        Me.trngTax.Margin = New System.Windows.Forms.Padding(5)
        Me.trngTax.Prompt = "选择单元格"
        Me.trngTax.Title = "在Excel中选取"
        Me.trngTax.Name = "trngTax"
        Me.trngTax.Size = New System.Drawing.Size(140, 26)
        Me.trngTax.TabIndex = 45
        Me.trngTax.Tag = "应缴税款"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(16, 63)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(82, 15)
        Me.Label37.TabIndex = 28
        Me.Label37.Text = "税后金额："
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(16, 144)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(63, 15)
        Me.Label38.TabIndex = 26
        Me.Label38.Text = "Label38"
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(77, 144)
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(100, 25)
        Me.TextBox10.TabIndex = 27
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(16, 31)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(82, 15)
        Me.Label39.TabIndex = 22
        Me.Label39.Text = "应缴税款："
        '
        'lblTotalTax2
        '
        Me.lblTotalTax2.AutoSize = True
        Me.lblTotalTax2.Location = New System.Drawing.Point(279, 31)
        Me.lblTotalTax2.Name = "lblTotalTax2"
        Me.lblTotalTax2.Size = New System.Drawing.Size(82, 15)
        Me.lblTotalTax2.TabIndex = 24
        Me.lblTotalTax2.Text = "累计税款："
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(143, 343)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(99, 15)
        Me.LinkLabel1.TabIndex = 21
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "2019个税模板"
        '
        'btnExit2
        '
        Me.btnExit2.Location = New System.Drawing.Point(396, 331)
        Me.btnExit2.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit2.Name = "btnExit2"
        Me.btnExit2.Size = New System.Drawing.Size(107, 39)
        Me.btnExit2.TabIndex = 16
        Me.btnExit2.Text = "退出"
        Me.btnExit2.UseVisualStyleBackColor = True
        '
        'btnBProc
        '
        Me.btnBProc.Location = New System.Drawing.Point(16, 331)
        Me.btnBProc.Margin = New System.Windows.Forms.Padding(4)
        Me.btnBProc.Name = "btnBProc"
        Me.btnBProc.Size = New System.Drawing.Size(107, 39)
        Me.btnBProc.TabIndex = 15
        Me.btnBProc.Text = "确定"
        Me.btnBProc.UseVisualStyleBackColor = True
        '
        'Fin_PersonTaxNew_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 446)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Fin_PersonTaxNew_Form"
        Me.Text = "个人所得税"
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents btnExit1 As Button
    Friend WithEvents btnProc As Button
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents Label6 As Label
    Friend WithEvents PictureInfo1 As Component.PictureInfo
    Friend WithEvents trngMoney As Component.Textbox_rng
    Friend WithEvents trngTotalMoney As Component.Textbox_rng
    Friend WithEvents btnExit2 As Button
    Friend WithEvents btnBProc As Button
    Friend WithEvents LinkLabel1 As LinkLabel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cbMoneyType As ComboBox
    Friend WithEvents txtDeduct As TextBox
    Friend WithEvents lblDeduct As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBox4 As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents lblTotalTax As Label
    Friend WithEvents txtTotalTax As TextBox
    Friend WithEvents txtTax As TextBox
    Friend WithEvents lblTotalMoney As Label
    Friend WithEvents txtToTalMoney As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents lblMonth As Label
    Friend WithEvents txtMoney As TextBox
    Friend WithEvents lblTaxed As Label
    Friend WithEvents txtTaxed As TextBox
    Friend WithEvents lblTotalSpecial As Label
    Friend WithEvents txtTotalSpecial As TextBox
    Friend WithEvents lblTotalDeduct As Label
    Friend WithEvents txtTotalDeduct As TextBox
    Friend WithEvents txtSpecial As TextBox
    Friend WithEvents lblSpecial As Label
    Friend WithEvents cbMonth As ComboBox
    Friend WithEvents lblTax As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents txtMoneyAfter As TextBox
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents lblTMY As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents lblTtlTax As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ckAvgTax As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents trngTotalTaxed As Component.Textbox_rng
    Friend WithEvents trngTotalDeduct As Component.Textbox_rng
    Friend WithEvents Label8 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents cbMoneyType2 As ComboBox
    Friend WithEvents Label20 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents trngTotalTax As Component.Textbox_rng
    Friend WithEvents trngAfterTax As Component.Textbox_rng
    Friend WithEvents trngTax As Component.Textbox_rng
    Friend WithEvents Label37 As Label
    Friend WithEvents Label38 As Label
    Friend WithEvents TextBox10 As TextBox
    Friend WithEvents Label39 As Label
    Friend WithEvents lblTotalTax2 As Label
    Friend WithEvents ckFormula As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents trngDeduct As Component.Textbox_rng
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureInfo3 As Component.PictureInfo
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureInfo2 As Component.PictureInfo
End Class
