Imports System.ComponentModel
Imports VelnoMex.Component

Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class TemplateFill_FormV2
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TemplateFill_FormV2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.重置本行ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.删除全部ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.填写方式全部设置为一个单元格ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全部设置为向下扩展ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全部设置为向右扩展ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.载入配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.保存配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.保存配置到本地ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.管理配置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
        Me.PictureInfo7 = New VelnoMex.Component.PictureInfo()
        Me.CheckBoxNoFirst = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButtonDown = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RadioButtonRight = New System.Windows.Forms.RadioButton()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxSave = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxInsertType = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ComboBoxGroup = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CheckBoxIsAutoImage = New System.Windows.Forms.CheckBox()
        Me.CheckBoxIsLink = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.CheckBoxAutoNum = New System.Windows.Forms.CheckBox()
        Me.ckDeleteBlankRC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCopyFormat = New System.Windows.Forms.CheckBox()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.tbKeys = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.btnMagSetting = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblState = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.btnDel = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.RowMergeView1 = New VelnoMex.RowMergeView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.TbsData = New VelnoMex.Component.TextBox_Sheet()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TbsTemplate = New VelnoMex.Component.TextBox_Sheet()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.RowMergeView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.重置本行ToolStripMenuItem, Me.删除全部ToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem1, Me.ToolStripSeparator3, Me.填写方式全部设置为一个单元格ToolStripMenuItem, Me.全部设置为向下扩展ToolStripMenuItem, Me.全部设置为向右扩展ToolStripMenuItem, Me.ToolStripSeparator2, Me.载入配置ToolStripMenuItem, Me.保存配置ToolStripMenuItem, Me.保存配置到本地ToolStripMenuItem, Me.管理配置ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        '重置本行ToolStripMenuItem
        '
        Me.重置本行ToolStripMenuItem.Name = "重置本行ToolStripMenuItem"
        resources.ApplyResources(Me.重置本行ToolStripMenuItem, "重置本行ToolStripMenuItem")
        '
        '删除全部ToolStripMenuItem
        '
        Me.删除全部ToolStripMenuItem.Name = "删除全部ToolStripMenuItem"
        resources.ApplyResources(Me.删除全部ToolStripMenuItem, "删除全部ToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        '填写方式全部设置为一个单元格ToolStripMenuItem
        '
        Me.填写方式全部设置为一个单元格ToolStripMenuItem.Name = "填写方式全部设置为一个单元格ToolStripMenuItem"
        resources.ApplyResources(Me.填写方式全部设置为一个单元格ToolStripMenuItem, "填写方式全部设置为一个单元格ToolStripMenuItem")
        '
        '全部设置为向下扩展ToolStripMenuItem
        '
        Me.全部设置为向下扩展ToolStripMenuItem.Name = "全部设置为向下扩展ToolStripMenuItem"
        resources.ApplyResources(Me.全部设置为向下扩展ToolStripMenuItem, "全部设置为向下扩展ToolStripMenuItem")
        '
        '全部设置为向右扩展ToolStripMenuItem
        '
        Me.全部设置为向右扩展ToolStripMenuItem.Name = "全部设置为向右扩展ToolStripMenuItem"
        resources.ApplyResources(Me.全部设置为向右扩展ToolStripMenuItem, "全部设置为向右扩展ToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        '载入配置ToolStripMenuItem
        '
        Me.载入配置ToolStripMenuItem.Name = "载入配置ToolStripMenuItem"
        resources.ApplyResources(Me.载入配置ToolStripMenuItem, "载入配置ToolStripMenuItem")
        '
        '保存配置ToolStripMenuItem
        '
        Me.保存配置ToolStripMenuItem.Name = "保存配置ToolStripMenuItem"
        resources.ApplyResources(Me.保存配置ToolStripMenuItem, "保存配置ToolStripMenuItem")
        '
        '保存配置到本地ToolStripMenuItem
        '
        Me.保存配置到本地ToolStripMenuItem.Name = "保存配置到本地ToolStripMenuItem"
        resources.ApplyResources(Me.保存配置到本地ToolStripMenuItem, "保存配置到本地ToolStripMenuItem")
        '
        '管理配置ToolStripMenuItem
        '
        Me.管理配置ToolStripMenuItem.Name = "管理配置ToolStripMenuItem"
        resources.ApplyResources(Me.管理配置ToolStripMenuItem, "管理配置ToolStripMenuItem")
        '
        'PictureInfo4
        '
        resources.ApplyResources(Me.PictureInfo4, "PictureInfo4")
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo4, resources.GetString("PictureInfo4.ToolTip"))
        '
        'PictureInfo7
        '
        resources.ApplyResources(Me.PictureInfo7, "PictureInfo7")
        Me.PictureInfo7.Name = "PictureInfo7"
        Me.PictureInfo7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo7, resources.GetString("PictureInfo7.ToolTip"))
        '
        'CheckBoxNoFirst
        '
        resources.ApplyResources(Me.CheckBoxNoFirst, "CheckBoxNoFirst")
        Me.CheckBoxNoFirst.Name = "CheckBoxNoFirst"
        Me.ToolTip1.SetToolTip(Me.CheckBoxNoFirst, resources.GetString("CheckBoxNoFirst.ToolTip"))
        Me.CheckBoxNoFirst.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.PictureInfo7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSave)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.ComboBoxInsertType)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.ComboBoxGroup)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.CheckBoxIsAutoImage)
        Me.GroupBox1.Controls.Add(Me.CheckBoxIsLink)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.CheckBoxAutoNum)
        Me.GroupBox1.Controls.Add(Me.ckDeleteBlankRC)
        Me.GroupBox1.Controls.Add(Me.CheckBoxCopyFormat)
        Me.GroupBox1.Controls.Add(Me.Panel7)
        Me.GroupBox1.Controls.Add(Me.Panel6)
        Me.GroupBox1.Controls.Add(Me.CheckBoxNoFirst)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel2.Controls.Add(Me.RadioButtonDown)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.RadioButtonRight)
        Me.Panel2.Controls.Add(Me.Textbox_rng1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'RadioButtonDown
        '
        resources.ApplyResources(Me.RadioButtonDown, "RadioButtonDown")
        Me.RadioButtonDown.Checked = True
        Me.RadioButtonDown.Name = "RadioButtonDown"
        Me.RadioButtonDown.TabStop = True
        Me.RadioButtonDown.UseVisualStyleBackColor = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'RadioButtonRight
        '
        resources.ApplyResources(Me.RadioButtonRight, "RadioButtonRight")
        Me.RadioButtonRight.Name = "RadioButtonRight"
        Me.RadioButtonRight.UseVisualStyleBackColor = True
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.AddressStyle = VelnoMex.Component.RangeAddressStyle.R1C1
        Me.Textbox_rng1.AllowOneCell = False
        resources.ApplyResources(Me.Textbox_rng1, "Textbox_rng1")
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Prompt = Nothing
        Me.Textbox_rng1.Title = "{title}"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'ComboBoxSave
        '
        Me.ComboBoxSave.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSave.FormattingEnabled = True
        Me.ComboBoxSave.Items.AddRange(New Object() {resources.GetString("ComboBoxSave.Items"), resources.GetString("ComboBoxSave.Items1")})
        resources.ApplyResources(Me.ComboBoxSave, "ComboBoxSave")
        Me.ComboBoxSave.Name = "ComboBoxSave"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'ComboBoxInsertType
        '
        Me.ComboBoxInsertType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInsertType.FormattingEnabled = True
        Me.ComboBoxInsertType.Items.AddRange(New Object() {resources.GetString("ComboBoxInsertType.Items"), resources.GetString("ComboBoxInsertType.Items1")})
        resources.ApplyResources(Me.ComboBoxInsertType, "ComboBoxInsertType")
        Me.ComboBoxInsertType.Name = "ComboBoxInsertType"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'ComboBoxGroup
        '
        Me.ComboBoxGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxGroup.FormattingEnabled = True
        Me.ComboBoxGroup.Items.AddRange(New Object() {resources.GetString("ComboBoxGroup.Items"), resources.GetString("ComboBoxGroup.Items1")})
        resources.ApplyResources(Me.ComboBoxGroup, "ComboBoxGroup")
        Me.ComboBoxGroup.Name = "ComboBoxGroup"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'CheckBoxIsAutoImage
        '
        resources.ApplyResources(Me.CheckBoxIsAutoImage, "CheckBoxIsAutoImage")
        Me.CheckBoxIsAutoImage.Name = "CheckBoxIsAutoImage"
        Me.CheckBoxIsAutoImage.UseVisualStyleBackColor = True
        '
        'CheckBoxIsLink
        '
        resources.ApplyResources(Me.CheckBoxIsLink, "CheckBoxIsLink")
        Me.CheckBoxIsLink.Name = "CheckBoxIsLink"
        Me.CheckBoxIsLink.UseVisualStyleBackColor = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'CheckBoxAutoNum
        '
        resources.ApplyResources(Me.CheckBoxAutoNum, "CheckBoxAutoNum")
        Me.CheckBoxAutoNum.Name = "CheckBoxAutoNum"
        Me.CheckBoxAutoNum.UseVisualStyleBackColor = True
        '
        'ckDeleteBlankRC
        '
        resources.ApplyResources(Me.ckDeleteBlankRC, "ckDeleteBlankRC")
        Me.ckDeleteBlankRC.Name = "ckDeleteBlankRC"
        Me.ckDeleteBlankRC.UseVisualStyleBackColor = True
        '
        'CheckBoxCopyFormat
        '
        resources.ApplyResources(Me.CheckBoxCopyFormat, "CheckBoxCopyFormat")
        Me.CheckBoxCopyFormat.Name = "CheckBoxCopyFormat"
        Me.CheckBoxCopyFormat.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel7.Controls.Add(Me.tbKeys)
        Me.Panel7.Controls.Add(Me.Label14)
        Me.Panel7.Controls.Add(Me.PictureInfo4)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'tbKeys
        '
        resources.ApplyResources(Me.tbKeys, "tbKeys")
        Me.tbKeys.Name = "tbKeys"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel6.Controls.Add(Me.NumericUpDown1)
        Me.Panel6.Controls.Add(Me.Label15)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Name = "NumericUpDown1"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'btnMagSetting
        '
        Me.btnMagSetting.Image = Global.My.Resources.Resources.setting_1_16px
        resources.ApplyResources(Me.btnMagSetting, "btnMagSetting")
        Me.btnMagSetting.Name = "btnMagSetting"
        Me.btnMagSetting.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblState, Me.ProgressBar1})
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'lblState
        '
        resources.ApplyResources(Me.lblState, "lblState")
        Me.lblState.Name = "lblState"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ProgressBar1.Name = "ProgressBar1"
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        '
        'btnDel
        '
        Me.btnDel.Image = Global.My.Resources.Resources.cancel_circle
        resources.ApplyResources(Me.btnDel, "btnDel")
        Me.btnDel.Name = "btnDel"
        Me.btnDel.UseVisualStyleBackColor = True
        '
        'btnAdd
        '
        Me.btnAdd.Image = Global.My.Resources.Resources.add
        resources.ApplyResources(Me.btnAdd, "btnAdd")
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.UseVisualStyleBackColor = True
        '
        'RowMergeView1
        '
        Me.RowMergeView1.AllowUserToAddRows = False
        Me.RowMergeView1.AllowUserToDeleteRows = False
        Me.RowMergeView1.BackgroundColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RowMergeView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.RowMergeView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RowMergeView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.RowMergeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.RowMergeView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.RowMergeView1.EnableHeadersVisualStyles = False
        resources.ApplyResources(Me.RowMergeView1, "RowMergeView1")
        Me.RowMergeView1.MergeColumnHeaderBackColor = System.Drawing.SystemColors.Control
        Me.RowMergeView1.Name = "RowMergeView1"
        Me.RowMergeView1.RowTemplate.Height = 23
        Me.RowMergeView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column1
        '
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'Column5
        '
        Me.Column5.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Items.AddRange(New Object() {"", resources.GetString("Column5.Items")})
        Me.Column5.Name = "Column5"
        '
        'TbsData
        '
        resources.ApplyResources(Me.TbsData, "TbsData")
        Me.TbsData.Name = "TbsData"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'TbsTemplate
        '
        resources.ApplyResources(Me.TbsTemplate, "TbsTemplate")
        Me.TbsTemplate.Name = "TbsTemplate"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'TemplateFill_FormV2
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnMagSetting)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.RowMergeView1)
        Me.Controls.Add(Me.TbsData)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TbsTemplate)
        Me.Controls.Add(Me.Label2)
        Me.Name = "TemplateFill_FormV2"
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.RowMergeView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
