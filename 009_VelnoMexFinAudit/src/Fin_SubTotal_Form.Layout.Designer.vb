Partial Class Fin_SubTotal_Form
    Inherits Component.MyForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.全选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.反选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全不选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.除分类外全选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nbFRow = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ckStyle = New System.Windows.Forms.CheckBox()
        Me.txtSubTotal = New System.Windows.Forms.TextBox()
        Me.ckTotal = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ckBold = New System.Windows.Forms.CheckBox()
        Me.ckLean = New System.Windows.Forms.CheckBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.lblBkColor = New System.Windows.Forms.Label()
        Me.dgField = New System.Windows.Forms.DataGridView()
        Me.col = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CellName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.isType = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.isSum = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.SumType = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.isShow = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.isSubtotal = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Typeold = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ckShowTxt = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nbMaxR = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nbMinR = New System.Windows.Forms.NumericUpDown()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.nbRows = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.nbMaxR1 = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nbMinR1 = New System.Windows.Forms.NumericUpDown()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.ckColNull = New System.Windows.Forms.CheckBox()
        Me.nbPageRow = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng2 = New VelnoMex.Component.Textbox_rng()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.ckTitle = New System.Windows.Forms.CheckBox()
        Me.ckTail = New System.Windows.Forms.CheckBox()
        Me.btnProc1 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.txtTotal1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nbFRow1 = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ckStyle1 = New System.Windows.Forms.CheckBox()
        Me.txtSubTotal1 = New System.Windows.Forms.TextBox()
        Me.ckTotal1 = New System.Windows.Forms.CheckBox()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ckBold1 = New System.Windows.Forms.CheckBox()
        Me.ckLean1 = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblColor1 = New System.Windows.Forms.Label()
        Me.lblBkColor1 = New System.Windows.Forms.Label()
        Me.ckShowTxt1 = New System.Windows.Forms.CheckBox()
        Me.dgField1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewComboBoxColumn1 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.DataGridViewCheckBoxColumn3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nbFRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.dgField, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.nbMaxR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbMinR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.nbRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.nbMaxR1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbMinR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel7.SuspendLayout()
        CType(Me.nbPageRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nbFRow1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        CType(Me.dgField1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全选ToolStripMenuItem, Me.反选ToolStripMenuItem, Me.全不选ToolStripMenuItem, Me.除分类外全选ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(169, 100)
        '
        '全选ToolStripMenuItem
        '
        Me.全选ToolStripMenuItem.Name = "全选ToolStripMenuItem"
        Me.全选ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.全选ToolStripMenuItem.Text = "全选"
        '
        '反选ToolStripMenuItem
        '
        Me.反选ToolStripMenuItem.Name = "反选ToolStripMenuItem"
        Me.反选ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.反选ToolStripMenuItem.Text = "反选"
        '
        '全不选ToolStripMenuItem
        '
        Me.全不选ToolStripMenuItem.Name = "全不选ToolStripMenuItem"
        Me.全不选ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.全不选ToolStripMenuItem.Text = "全不选"
        '
        '除分类外全选ToolStripMenuItem
        '
        Me.除分类外全选ToolStripMenuItem.Name = "除分类外全选ToolStripMenuItem"
        Me.除分类外全选ToolStripMenuItem.Size = New System.Drawing.Size(168, 24)
        Me.除分类外全选ToolStripMenuItem.Text = "除分类外全选"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(12, 9)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(552, 604)
        Me.TabControl1.TabIndex = 45
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(544, 575)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "分类小计"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(538, 569)
        Me.Panel1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtTotal)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.nbFRow)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.PictureInfo1)
        Me.GroupBox2.Controls.Add(Me.ckStyle)
        Me.GroupBox2.Controls.Add(Me.txtSubTotal)
        Me.GroupBox2.Controls.Add(Me.ckTotal)
        Me.GroupBox2.Controls.Add(Me.Panel2)
        Me.GroupBox2.Controls.Add(Me.dgField)
        Me.GroupBox2.Controls.Add(Me.ckShowTxt)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 100)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(511, 408)
        Me.GroupBox2.TabIndex = 103
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "字段设置"
        '
        'txtTotal
        '
        Me.txtTotal.Location = New System.Drawing.Point(157, 363)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(89, 25)
        Me.txtTotal.TabIndex = 98
        Me.txtTotal.Text = "合计："
        Me.txtTotal.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 30)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "字段名在第"
        '
        'nbFRow
        '
        Me.nbFRow.Location = New System.Drawing.Point(157, 24)
        Me.nbFRow.Margin = New System.Windows.Forms.Padding(4)
        Me.nbFRow.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbFRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbFRow.Name = "nbFRow"
        Me.nbFRow.Size = New System.Drawing.Size(59, 25)
        Me.nbFRow.TabIndex = 48
        Me.nbFRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(224, 30)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 15)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "行"
        '
        'ckStyle
        '
        Me.ckStyle.AutoSize = True
        Me.ckStyle.Checked = True
        Me.ckStyle.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckStyle.Location = New System.Drawing.Point(27, 285)
        Me.ckStyle.Name = "ckStyle"
        Me.ckStyle.Size = New System.Drawing.Size(119, 19)
        Me.ckStyle.TabIndex = 62
        Me.ckStyle.Text = "小计行样式："
        Me.ckStyle.UseVisualStyleBackColor = True
        '
        'txtSubTotal
        '
        Me.txtSubTotal.Location = New System.Drawing.Point(395, 363)
        Me.txtSubTotal.Name = "txtSubTotal"
        Me.txtSubTotal.Size = New System.Drawing.Size(91, 25)
        Me.txtSubTotal.TabIndex = 96
        Me.txtSubTotal.Text = "小计："
        Me.txtSubTotal.Visible = False
        '
        'ckTotal
        '
        Me.ckTotal.AutoSize = True
        Me.ckTotal.Location = New System.Drawing.Point(27, 369)
        Me.ckTotal.Name = "ckTotal"
        Me.ckTotal.Size = New System.Drawing.Size(119, 19)
        Me.ckTotal.TabIndex = 63
        Me.ckTotal.Text = "尾行添加合计"
        Me.ckTotal.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ckBold)
        Me.Panel2.Controls.Add(Me.ckLean)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.lblColor)
        Me.Panel2.Controls.Add(Me.lblBkColor)
        Me.Panel2.Location = New System.Drawing.Point(157, 285)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(273, 65)
        Me.Panel2.TabIndex = 94
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(52, 15)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "字体色"
        '
        'ckBold
        '
        Me.ckBold.AutoSize = True
        Me.ckBold.Checked = True
        Me.ckBold.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckBold.Location = New System.Drawing.Point(166, 5)
        Me.ckBold.Name = "ckBold"
        Me.ckBold.Size = New System.Drawing.Size(59, 19)
        Me.ckBold.TabIndex = 65
        Me.ckBold.Text = "加粗"
        Me.ckBold.UseVisualStyleBackColor = True
        '
        'ckLean
        '
        Me.ckLean.AutoSize = True
        Me.ckLean.Location = New System.Drawing.Point(166, 34)
        Me.ckLean.Name = "ckLean"
        Me.ckLean.Size = New System.Drawing.Size(59, 19)
        Me.ckLean.TabIndex = 66
        Me.ckLean.Text = "倾斜"
        Me.ckLean.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 38)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 15)
        Me.Label5.TabIndex = 67
        Me.Label5.Text = "背景色"
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.BackColor = System.Drawing.Color.RoyalBlue
        Me.lblColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor.Location = New System.Drawing.Point(73, 7)
        Me.lblColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(65, 17)
        Me.lblColor.TabIndex = 68
        Me.lblColor.Text = "       "
        '
        'lblBkColor
        '
        Me.lblBkColor.AutoSize = True
        Me.lblBkColor.BackColor = System.Drawing.Color.LightSteelBlue
        Me.lblBkColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBkColor.Location = New System.Drawing.Point(73, 36)
        Me.lblBkColor.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBkColor.Name = "lblBkColor"
        Me.lblBkColor.Size = New System.Drawing.Size(65, 17)
        Me.lblBkColor.TabIndex = 69
        Me.lblBkColor.Text = "       "
        '
        'dgField
        '
        Me.dgField.AllowUserToAddRows = False
        Me.dgField.AllowUserToDeleteRows = False
        Me.dgField.AllowUserToResizeRows = False
        Me.dgField.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgField.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgField.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.col, Me.CellName, Me.isType, Me.isSum, Me.SumType, Me.isShow, Me.isSubtotal, Me.Typeold})
        Me.dgField.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgField.EnableHeadersVisualStyles = False
        Me.dgField.Location = New System.Drawing.Point(27, 56)
        Me.dgField.MultiSelect = False
        Me.dgField.Name = "dgField"
        Me.dgField.RowHeadersVisible = False
        Me.dgField.RowHeadersWidth = 20
        Me.dgField.RowTemplate.Height = 27
        Me.dgField.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgField.Size = New System.Drawing.Size(459, 215)
        Me.dgField.TabIndex = 71
        '
        'col
        '
        Me.col.HeaderText = "col"
        Me.col.MinimumWidth = 6
        Me.col.Name = "col"
        Me.col.Visible = False
        Me.col.Width = 125
        '
        'CellName
        '
        Me.CellName.HeaderText = "字段名"
        Me.CellName.MinimumWidth = 6
        Me.CellName.Name = "CellName"
        Me.CellName.ReadOnly = True
        Me.CellName.Width = 150
        '
        'isType
        '
        Me.isType.HeaderText = "分类依据"
        Me.isType.MinimumWidth = 6
        Me.isType.Name = "isType"
        Me.isType.Width = 50
        '
        'isSum
        '
        Me.isSum.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle7.NullValue = False
        Me.isSum.DefaultCellStyle = DataGridViewCellStyle7
        Me.isSum.HeaderText = "汇总统计"
        Me.isSum.MinimumWidth = 6
        Me.isSum.Name = "isSum"
        Me.isSum.Width = 50
        '
        'SumType
        '
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.LightCyan
        Me.SumType.DefaultCellStyle = DataGridViewCellStyle8
        Me.SumType.FillWeight = 90.0!
        Me.SumType.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.SumType.HeaderText = "统计类型"
        Me.SumType.Items.AddRange(New Object() {"求和", "求个数", "最大值", "最小值", "平均值"})
        Me.SumType.MinimumWidth = 6
        Me.SumType.Name = "SumType"
        Me.SumType.ReadOnly = True
        Me.SumType.Width = 80
        '
        'isShow
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle9.NullValue = False
        Me.isShow.DefaultCellStyle = DataGridViewCellStyle9
        Me.isShow.HeaderText = "显示上行"
        Me.isShow.MinimumWidth = 6
        Me.isShow.Name = "isShow"
        Me.isShow.Width = 50
        '
        'isSubtotal
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle10.NullValue = False
        Me.isSubtotal.DefaultCellStyle = DataGridViewCellStyle10
        Me.isSubtotal.HeaderText = " 显示   ""小计"""
        Me.isSubtotal.MinimumWidth = 6
        Me.isSubtotal.Name = "isSubtotal"
        Me.isSubtotal.Width = 76
        '
        'Typeold
        '
        Me.Typeold.HeaderText = "Typeold"
        Me.Typeold.MinimumWidth = 6
        Me.Typeold.Name = "Typeold"
        Me.Typeold.Visible = False
        Me.Typeold.Width = 125
        '
        'ckShowTxt
        '
        Me.ckShowTxt.AutoSize = True
        Me.ckShowTxt.Location = New System.Drawing.Point(254, 369)
        Me.ckShowTxt.Name = "ckShowTxt"
        Me.ckShowTxt.Size = New System.Drawing.Size(134, 19)
        Me.ckShowTxt.TabIndex = 70
        Me.ckShowTxt.Text = "小计显示文本："
        Me.ckShowTxt.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Controls.Add(Me.Panel3)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(511, 81)
        Me.GroupBox1.TabIndex = 102
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "区域"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.nbMaxR)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Controls.Add(Me.nbMinR)
        Me.Panel4.Location = New System.Drawing.Point(27, 14)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(396, 27)
        Me.Panel4.TabIndex = 106
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(4, 4)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 15)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = "处理区域："
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(336, 4)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(22, 15)
        Me.Label11.TabIndex = 93
        Me.Label11.Text = "行"
        '
        'nbMaxR
        '
        Me.nbMaxR.Location = New System.Drawing.Point(257, 2)
        Me.nbMaxR.Margin = New System.Windows.Forms.Padding(4)
        Me.nbMaxR.Maximum = New Decimal(New Integer() {900000, 0, 0, 0})
        Me.nbMaxR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbMaxR.Name = "nbMaxR"
        Me.nbMaxR.Size = New System.Drawing.Size(66, 25)
        Me.nbMaxR.TabIndex = 92
        Me.nbMaxR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(85, 4)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 15)
        Me.Label9.TabIndex = 89
        Me.Label9.Text = "从第"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(197, 4)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 15)
        Me.Label10.TabIndex = 91
        Me.Label10.Text = "行到第"
        '
        'nbMinR
        '
        Me.nbMinR.Location = New System.Drawing.Point(130, 2)
        Me.nbMinR.Margin = New System.Windows.Forms.Padding(4)
        Me.nbMinR.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nbMinR.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbMinR.Name = "nbMinR"
        Me.nbMinR.Size = New System.Drawing.Size(59, 25)
        Me.nbMinR.TabIndex = 90
        Me.nbMinR.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.nbRows)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Location = New System.Drawing.Point(104, 44)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(293, 31)
        Me.Panel3.TabIndex = 105
        Me.Panel3.Visible = False
        '
        'nbRows
        '
        Me.nbRows.Location = New System.Drawing.Point(53, 4)
        Me.nbRows.Margin = New System.Windows.Forms.Padding(4)
        Me.nbRows.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nbRows.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbRows.Name = "nbRows"
        Me.nbRows.Size = New System.Drawing.Size(59, 25)
        Me.nbRows.TabIndex = 102
        Me.nbRows.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "每隔"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(120, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(82, 15)
        Me.Label6.TabIndex = 103
        Me.Label6.Text = "行小计一次"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(407, 519)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(116, 41)
        Me.Button2.TabIndex = 101
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 519)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 41)
        Me.Button1.TabIndex = 100
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(544, 575)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "等距小计"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(544, 575)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "分页小计"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Panel8)
        Me.TabPage4.Location = New System.Drawing.Point(4, 25)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(544, 575)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "分类分页小计"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.GroupBox5)
        Me.Panel8.Controls.Add(Me.GroupBox6)
        Me.Panel8.Controls.Add(Me.btnProc1)
        Me.Panel8.Controls.Add(Me.GroupBox4)
        Me.Panel8.Controls.Add(Me.btnExit)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(538, 569)
        Me.Panel8.TabIndex = 109
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Panel6)
        Me.GroupBox5.Controls.Add(Me.Panel7)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 13)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(511, 81)
        Me.GroupBox5.TabIndex = 106
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "区域"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Controls.Add(Me.Label18)
        Me.Panel6.Controls.Add(Me.nbMaxR1)
        Me.Panel6.Controls.Add(Me.Label19)
        Me.Panel6.Controls.Add(Me.Label20)
        Me.Panel6.Controls.Add(Me.nbMinR1)
        Me.Panel6.Location = New System.Drawing.Point(27, 14)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(437, 27)
        Me.Panel6.TabIndex = 106
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 4)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(82, 15)
        Me.Label17.TabIndex = 88
        Me.Label17.Text = "处理区域："
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(336, 4)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(22, 15)
        Me.Label18.TabIndex = 93
        Me.Label18.Text = "行"
        '
        'nbMaxR1
        '
        Me.nbMaxR1.Location = New System.Drawing.Point(257, 2)
        Me.nbMaxR1.Margin = New System.Windows.Forms.Padding(4)
        Me.nbMaxR1.Maximum = New Decimal(New Integer() {900000, 0, 0, 0})
        Me.nbMaxR1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbMaxR1.Name = "nbMaxR1"
        Me.nbMaxR1.Size = New System.Drawing.Size(66, 25)
        Me.nbMaxR1.TabIndex = 92
        Me.nbMaxR1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(85, 4)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 15)
        Me.Label19.TabIndex = 89
        Me.Label19.Text = "从第"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(197, 4)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(52, 15)
        Me.Label20.TabIndex = 91
        Me.Label20.Text = "行到第"
        '
        'nbMinR1
        '
        Me.nbMinR1.Location = New System.Drawing.Point(130, 2)
        Me.nbMinR1.Margin = New System.Windows.Forms.Padding(4)
        Me.nbMinR1.Maximum = New Decimal(New Integer() {60000, 0, 0, 0})
        Me.nbMinR1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbMinR1.Name = "nbMinR1"
        Me.nbMinR1.Size = New System.Drawing.Size(59, 25)
        Me.nbMinR1.TabIndex = 90
        Me.nbMinR1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.ckColNull)
        Me.Panel7.Controls.Add(Me.nbPageRow)
        Me.Panel7.Controls.Add(Me.Label21)
        Me.Panel7.Controls.Add(Me.Label22)
        Me.Panel7.Location = New System.Drawing.Point(27, 44)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(437, 31)
        Me.Panel7.TabIndex = 105
        '
        'ckColNull
        '
        Me.ckColNull.AutoSize = True
        Me.ckColNull.Checked = True
        Me.ckColNull.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckColNull.Location = New System.Drawing.Point(257, 6)
        Me.ckColNull.Name = "ckColNull"
        Me.ckColNull.Size = New System.Drawing.Size(149, 19)
        Me.ckColNull.TabIndex = 105
        Me.ckColNull.Text = "数据不足插入空行"
        Me.ckColNull.UseVisualStyleBackColor = True
        '
        'nbPageRow
        '
        Me.nbPageRow.Location = New System.Drawing.Point(130, 4)
        Me.nbPageRow.Margin = New System.Windows.Forms.Padding(4)
        Me.nbPageRow.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nbPageRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbPageRow.Name = "nbPageRow"
        Me.nbPageRow.Size = New System.Drawing.Size(59, 25)
        Me.nbPageRow.TabIndex = 102
        Me.nbPageRow.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(4, 6)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(112, 15)
        Me.Label21.TabIndex = 104
        Me.Label21.Text = "每页数据行数："
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(197, 6)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(22, 15)
        Me.Label22.TabIndex = 103
        Me.Label22.Text = "行"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Textbox_rng2)
        Me.GroupBox6.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox6.Controls.Add(Me.ckTitle)
        Me.GroupBox6.Controls.Add(Me.ckTail)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 101)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(511, 79)
        Me.GroupBox6.TabIndex = 108
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "表头表尾"
        '
        'Textbox_rng2
        '
        Me.Textbox_rng2.Enabled = False
        Me.Textbox_rng2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng2.AddressStyle = VelnoMex.Component.RangeAddressStyle.TwoTextbox
        Me.Textbox_rng2.Location = New System.Drawing.Point(157, 46)
        Me.Textbox_rng2.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng2.Prompt = "选择单元格"
        Me.Textbox_rng2.Title = "在Excel中选取"
        Me.Textbox_rng2.Name = "Textbox_rng2"
        Me.Textbox_rng2.Size = New System.Drawing.Size(193, 26)
        Me.Textbox_rng2.TabIndex = 13
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.Enabled = False
        Me.Textbox_rng1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.TwoTextbox
        Me.Textbox_rng1.Location = New System.Drawing.Point(157, 16)
        Me.Textbox_rng1.Margin = New System.Windows.Forms.Padding(4)
        Me.Textbox_rng1.Prompt = "选择单元格"
        Me.Textbox_rng1.Title = "在Excel中选取"
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Size = New System.Drawing.Size(193, 26)
        Me.Textbox_rng1.TabIndex = 12
        '
        'ckTitle
        '
        Me.ckTitle.AutoSize = True
        Me.ckTitle.Location = New System.Drawing.Point(27, 21)
        Me.ckTitle.Name = "ckTitle"
        Me.ckTitle.Size = New System.Drawing.Size(134, 19)
        Me.ckTitle.TabIndex = 14
        Me.ckTitle.Text = "每页插入表头："
        Me.ckTitle.UseVisualStyleBackColor = True
        '
        'ckTail
        '
        Me.ckTail.AutoSize = True
        Me.ckTail.Location = New System.Drawing.Point(27, 50)
        Me.ckTail.Name = "ckTail"
        Me.ckTail.Size = New System.Drawing.Size(134, 19)
        Me.ckTail.TabIndex = 15
        Me.ckTail.Text = "每页插入表尾："
        Me.ckTail.UseVisualStyleBackColor = True
        '
        'btnProc1
        '
        Me.btnProc1.Location = New System.Drawing.Point(12, 519)
        Me.btnProc1.Margin = New System.Windows.Forms.Padding(4)
        Me.btnProc1.Name = "btnProc1"
        Me.btnProc1.Size = New System.Drawing.Size(116, 41)
        Me.btnProc1.TabIndex = 104
        Me.btnProc1.Text = "确定"
        Me.btnProc1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtTotal1)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.nbFRow1)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.PictureInfo2)
        Me.GroupBox4.Controls.Add(Me.ckStyle1)
        Me.GroupBox4.Controls.Add(Me.txtSubTotal1)
        Me.GroupBox4.Controls.Add(Me.ckTotal1)
        Me.GroupBox4.Controls.Add(Me.Panel5)
        Me.GroupBox4.Controls.Add(Me.ckShowTxt1)
        Me.GroupBox4.Controls.Add(Me.dgField1)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 186)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(511, 326)
        Me.GroupBox4.TabIndex = 107
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "字段设置"
        '
        'txtTotal1
        '
        Me.txtTotal1.Location = New System.Drawing.Point(157, 286)
        Me.txtTotal1.Name = "txtTotal1"
        Me.txtTotal1.Size = New System.Drawing.Size(89, 25)
        Me.txtTotal1.TabIndex = 98
        Me.txtTotal1.Text = "合计："
        Me.txtTotal1.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 30)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 15)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "字段名在第"
        '
        'nbFRow1
        '
        Me.nbFRow1.Location = New System.Drawing.Point(157, 24)
        Me.nbFRow1.Margin = New System.Windows.Forms.Padding(4)
        Me.nbFRow1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbFRow1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbFRow1.Name = "nbFRow1"
        Me.nbFRow1.Size = New System.Drawing.Size(59, 25)
        Me.nbFRow1.TabIndex = 48
        Me.nbFRow1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(224, 30)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(22, 15)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "行"
        '
        'ckStyle1
        '
        Me.ckStyle1.AutoSize = True
        Me.ckStyle1.Checked = True
        Me.ckStyle1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckStyle1.Location = New System.Drawing.Point(27, 215)
        Me.ckStyle1.Name = "ckStyle1"
        Me.ckStyle1.Size = New System.Drawing.Size(119, 19)
        Me.ckStyle1.TabIndex = 62
        Me.ckStyle1.Text = "小计行样式："
        Me.ckStyle1.UseVisualStyleBackColor = True
        '
        'txtSubTotal1
        '
        Me.txtSubTotal1.Location = New System.Drawing.Point(394, 287)
        Me.txtSubTotal1.Name = "txtSubTotal1"
        Me.txtSubTotal1.Size = New System.Drawing.Size(96, 25)
        Me.txtSubTotal1.TabIndex = 96
        Me.txtSubTotal1.Text = "小计："
        Me.txtSubTotal1.Visible = False
        '
        'ckTotal1
        '
        Me.ckTotal1.AutoSize = True
        Me.ckTotal1.Location = New System.Drawing.Point(27, 289)
        Me.ckTotal1.Name = "ckTotal1"
        Me.ckTotal1.Size = New System.Drawing.Size(119, 19)
        Me.ckTotal1.TabIndex = 63
        Me.ckTotal1.Text = "添加分类合计"
        Me.ckTotal1.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label13)
        Me.Panel5.Controls.Add(Me.ckBold1)
        Me.Panel5.Controls.Add(Me.ckLean1)
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Controls.Add(Me.lblColor1)
        Me.Panel5.Controls.Add(Me.lblBkColor1)
        Me.Panel5.Location = New System.Drawing.Point(157, 215)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(273, 65)
        Me.Panel5.TabIndex = 94
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 15)
        Me.Label13.TabIndex = 64
        Me.Label13.Text = "字体色"
        '
        'ckBold1
        '
        Me.ckBold1.AutoSize = True
        Me.ckBold1.Checked = True
        Me.ckBold1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckBold1.Location = New System.Drawing.Point(166, 5)
        Me.ckBold1.Name = "ckBold1"
        Me.ckBold1.Size = New System.Drawing.Size(59, 19)
        Me.ckBold1.TabIndex = 65
        Me.ckBold1.Text = "加粗"
        Me.ckBold1.UseVisualStyleBackColor = True
        '
        'ckLean1
        '
        Me.ckLean1.AutoSize = True
        Me.ckLean1.Location = New System.Drawing.Point(166, 34)
        Me.ckLean1.Name = "ckLean1"
        Me.ckLean1.Size = New System.Drawing.Size(59, 19)
        Me.ckLean1.TabIndex = 66
        Me.ckLean1.Text = "倾斜"
        Me.ckLean1.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 15)
        Me.Label14.TabIndex = 67
        Me.Label14.Text = "背景色"
        '
        'lblColor1
        '
        Me.lblColor1.AutoSize = True
        Me.lblColor1.BackColor = System.Drawing.Color.Blue
        Me.lblColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblColor1.Location = New System.Drawing.Point(73, 7)
        Me.lblColor1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblColor1.Name = "lblColor1"
        Me.lblColor1.Size = New System.Drawing.Size(65, 17)
        Me.lblColor1.TabIndex = 68
        Me.lblColor1.Text = "       "
        '
        'lblBkColor1
        '
        Me.lblBkColor1.AutoSize = True
        Me.lblBkColor1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBkColor1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBkColor1.Location = New System.Drawing.Point(73, 36)
        Me.lblBkColor1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBkColor1.Name = "lblBkColor1"
        Me.lblBkColor1.Size = New System.Drawing.Size(65, 17)
        Me.lblBkColor1.TabIndex = 69
        Me.lblBkColor1.Text = "       "
        '
        'ckShowTxt1
        '
        Me.ckShowTxt1.AutoSize = True
        Me.ckShowTxt1.Location = New System.Drawing.Point(254, 289)
        Me.ckShowTxt1.Name = "ckShowTxt1"
        Me.ckShowTxt1.Size = New System.Drawing.Size(134, 19)
        Me.ckShowTxt1.TabIndex = 70
        Me.ckShowTxt1.Text = "小计显示文本："
        Me.ckShowTxt1.UseVisualStyleBackColor = True
        '
        'dgField1
        '
        Me.dgField1.AllowUserToAddRows = False
        Me.dgField1.AllowUserToDeleteRows = False
        Me.dgField1.AllowUserToResizeRows = False
        Me.dgField1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        Me.dgField1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgField1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewCheckBoxColumn1, Me.DataGridViewCheckBoxColumn2, Me.DataGridViewComboBoxColumn1, Me.DataGridViewCheckBoxColumn3, Me.DataGridViewCheckBoxColumn4, Me.DataGridViewTextBoxColumn3})
        Me.dgField1.EnableHeadersVisualStyles = False
        Me.dgField1.Location = New System.Drawing.Point(27, 56)
        Me.dgField1.MultiSelect = False
        Me.dgField1.Name = "dgField1"
        Me.dgField1.RowHeadersVisible = False
        Me.dgField1.RowHeadersWidth = 20
        Me.dgField1.RowTemplate.Height = 27
        Me.dgField1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgField1.Size = New System.Drawing.Size(459, 150)
        Me.dgField1.TabIndex = 71
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "col"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 125
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "字段名"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.HeaderText = "分类依据"
        Me.DataGridViewCheckBoxColumn1.MinimumWidth = 6
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.Width = 50
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.ContextMenuStrip = Me.ContextMenuStrip1
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.LightCyan
        DataGridViewCellStyle11.NullValue = False
        Me.DataGridViewCheckBoxColumn2.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewCheckBoxColumn2.HeaderText = "汇总统计"
        Me.DataGridViewCheckBoxColumn2.MinimumWidth = 6
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.Width = 50
        '
        'DataGridViewComboBoxColumn1
        '
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.LightCyan
        Me.DataGridViewComboBoxColumn1.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewComboBoxColumn1.FillWeight = 90.0!
        Me.DataGridViewComboBoxColumn1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.DataGridViewComboBoxColumn1.HeaderText = "统计类型"
        Me.DataGridViewComboBoxColumn1.Items.AddRange(New Object() {"求和", "求个数", "最大值", "最小值", "平均值"})
        Me.DataGridViewComboBoxColumn1.MinimumWidth = 6
        Me.DataGridViewComboBoxColumn1.Name = "DataGridViewComboBoxColumn1"
        Me.DataGridViewComboBoxColumn1.ReadOnly = True
        Me.DataGridViewComboBoxColumn1.Width = 80
        '
        'DataGridViewCheckBoxColumn3
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle5.NullValue = False
        Me.DataGridViewCheckBoxColumn3.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewCheckBoxColumn3.HeaderText = "显示上行"
        Me.DataGridViewCheckBoxColumn3.MinimumWidth = 6
        Me.DataGridViewCheckBoxColumn3.Name = "DataGridViewCheckBoxColumn3"
        Me.DataGridViewCheckBoxColumn3.Width = 50
        '
        'DataGridViewCheckBoxColumn4
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.Thistle
        DataGridViewCellStyle6.NullValue = False
        Me.DataGridViewCheckBoxColumn4.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewCheckBoxColumn4.HeaderText = " 显示   ""小计"""
        Me.DataGridViewCheckBoxColumn4.MinimumWidth = 6
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.Width = 76
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Typeold"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 6
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 125
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(407, 519)
        Me.btnExit.Margin = New System.Windows.Forms.Padding(4)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(116, 41)
        Me.btnExit.TabIndex = 105
        Me.btnExit.Text = "退出"
        Me.btnExit.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(581, 9)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(383, 604)
        Me.GroupBox3.TabIndex = 44
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "示例"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = My.Resources.Resources.reflash16
        Me.PictureInfo1.Location = New System.Drawing.Point(254, 26)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureInfo1.TabIndex = 97
        Me.PictureInfo1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo1, "刷新字段名")
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = My.Resources.Resources.reflash16
        Me.PictureInfo2.Location = New System.Drawing.Point(254, 26)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureInfo2.TabIndex = 97
        Me.PictureInfo2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo2, "刷新字段名")
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.Image = My.Resources.Samples.Fin_SubTotal
        Me.PictureBox1.Location = New System.Drawing.Point(4, 22)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(375, 578)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Fin_SubTotal_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(979, 628)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "Fin_SubTotal_Form"
        Me.Text = "添加小计"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout
        CType(Me.nbFRow,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout
        CType(Me.dgField,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout
        CType(Me.nbMaxR,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nbMinR,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout
        CType(Me.nbRows,System.ComponentModel.ISupportInitialize).EndInit
        Me.TabPage4.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout
        CType(Me.nbMaxR1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nbMinR1,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout
        CType(Me.nbPageRow,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout
        CType(Me.nbFRow1,System.ComponentModel.ISupportInitialize).EndInit
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout
        CType(Me.dgField1,System.ComponentModel.ISupportInitialize).EndInit
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureInfo1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureInfo2,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.PictureBox1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub

End Class
