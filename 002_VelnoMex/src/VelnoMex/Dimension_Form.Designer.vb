Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Dimension_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Dimension_Form))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.picSample = New System.Windows.Forms.PictureBox()
        Me.dgCols = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ckComment1 = New System.Windows.Forms.CheckBox()
        Me.btnView = New System.Windows.Forms.Button()
        Me.btnExport = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng3 = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lvData = New System.Windows.Forms.ListView()
        Me.lvCol = New System.Windows.Forms.ListView()
        Me.lvRow = New System.Windows.Forms.ListView()
        Me.lvAll = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.重置ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.ckComment2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox_Num1 = New VelnoMex.Component.TextBox_Num()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox_Num2 = New VelnoMex.Component.TextBox_Num()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Textbox_rng2 = New VelnoMex.Component.Textbox_rng()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox_Num4 = New VelnoMex.Component.TextBox_Num()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBox_Num3 = New VelnoMex.Component.TextBox_Num()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ckComment3 = New System.Windows.Forms.CheckBox()
        Me.ckResetTtl = New System.Windows.Forms.CheckBox()
        Me.ckDataTitle = New System.Windows.Forms.CheckBox()
        Me.chkTitleData = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.chkR2C = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tnumDJ = New VelnoMex.Component.TextBox_Num()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tnumData = New VelnoMex.Component.TextBox_Num()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgCols, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.picSample)
        Me.GroupBox1.Controls.Add(Me.dgCols)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'picSample
        '
        resources.ApplyResources(Me.picSample, "picSample")
        Me.picSample.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.picSample.Image = Global.My.Resources.Img_Etc.PickExcel上标题设置
        Me.picSample.Name = "picSample"
        Me.picSample.TabStop = False
        '
        'dgCols
        '
        resources.ApplyResources(Me.dgCols, "dgCols")
        Me.dgCols.AllowUserToAddRows = False
        Me.dgCols.AllowUserToDeleteRows = False
        Me.dgCols.BackgroundColor = System.Drawing.Color.White
        Me.dgCols.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft YaHei UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(3)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgCols.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgCols.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgCols.ColumnHeadersVisible = False
        Me.dgCols.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgCols.EnableHeadersVisualStyles = False
        Me.dgCols.Name = "dgCols"
        Me.dgCols.RowHeadersVisible = False
        Me.dgCols.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgCols.RowTemplate.Height = 23
        Me.dgCols.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgCols.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.Panel9)
        Me.Panel1.Controls.Add(Me.Panel8)
        Me.Panel1.Name = "Panel1"
        '
        'TabControl1
        '
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.GroupBox10)
        Me.TabPage3.Controls.Add(Me.btnView)
        Me.TabPage3.Controls.Add(Me.btnExport)
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.GroupBox6)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Controls.Add(Me.ckComment1)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'ckComment1
        '
        resources.ApplyResources(Me.ckComment1, "ckComment1")
        Me.ckComment1.Name = "ckComment1"
        Me.ckComment1.UseVisualStyleBackColor = True
        '
        'btnView
        '
        resources.ApplyResources(Me.btnView, "btnView")
        Me.btnView.Name = "btnView"
        Me.btnView.UseVisualStyleBackColor = True
        '
        'btnExport
        '
        resources.ApplyResources(Me.btnExport, "btnExport")
        Me.btnExport.Name = "btnExport"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Controls.Add(Me.Textbox_rng3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Textbox_rng3
        '
        resources.ApplyResources(Me.Textbox_rng3, "Textbox_rng3")
        Me.Textbox_rng3.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng3.AllowOneCell = False
        Me.Textbox_rng3.Name = "Textbox_rng3"
        Me.Textbox_rng3.Prompt = "0行标题,0列标题范围"
        Me.Textbox_rng3.Title = "确认"
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.PictureBox2)
        Me.GroupBox6.Controls.Add(Me.Label15)
        Me.GroupBox6.Controls.Add(Me.lvData)
        Me.GroupBox6.Controls.Add(Me.lvCol)
        Me.GroupBox6.Controls.Add(Me.lvRow)
        Me.GroupBox6.Controls.Add(Me.lvAll)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Image = Global.My.Resources.Img_Etc.PickExcel上标题设置
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label15.Name = "Label15"
        '
        'lvData
        '
        resources.ApplyResources(Me.lvData, "lvData")
        Me.lvData.HideSelection = False
        Me.lvData.Name = "lvData"
        Me.lvData.UseCompatibleStateImageBehavior = False
        '
        'lvCol
        '
        resources.ApplyResources(Me.lvCol, "lvCol")
        Me.lvCol.AllowDrop = True
        Me.lvCol.HideSelection = False
        Me.lvCol.Name = "lvCol"
        Me.lvCol.UseCompatibleStateImageBehavior = False
        '
        'lvRow
        '
        resources.ApplyResources(Me.lvRow, "lvRow")
        Me.lvRow.AllowDrop = True
        Me.lvRow.HideSelection = False
        Me.lvRow.Name = "lvRow"
        Me.lvRow.UseCompatibleStateImageBehavior = False
        '
        'lvAll
        '
        resources.ApplyResources(Me.lvAll, "lvAll")
        Me.lvAll.AllowDrop = True
        Me.lvAll.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lvAll.HideSelection = False
        Me.lvAll.Name = "lvAll"
        Me.lvAll.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.重置ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        '
        '重置ToolStripMenuItem
        '
        resources.ApplyResources(Me.重置ToolStripMenuItem, "重置ToolStripMenuItem")
        Me.重置ToolStripMenuItem.Name = "重置ToolStripMenuItem"
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.GroupBox11)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        resources.ApplyResources(Me.GroupBox11, "GroupBox11")
        Me.GroupBox11.Controls.Add(Me.ckComment2)
        Me.GroupBox11.Controls.Add(Me.CheckBox1)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.TabStop = False
        '
        'ckComment2
        '
        resources.ApplyResources(Me.ckComment2, "ckComment2")
        Me.ckComment2.Name = "ckComment2"
        Me.ckComment2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Textbox_rng1
        '
        resources.ApplyResources(Me.Textbox_rng1, "Textbox_rng1")
        Me.Textbox_rng1.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng1.AllowOneCell = False
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Prompt = "0行标题,0列标题范围"
        Me.Textbox_rng1.Title = "确认"
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.TextBox_Num1)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.TextBox_Num2)
        Me.GroupBox5.Controls.Add(Me.Label13)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'TextBox_Num1
        '
        resources.ApplyResources(Me.TextBox_Num1, "TextBox_Num1")
        Me.TextBox_Num1.MaxValue = 65535
        Me.TextBox_Num1.MinValue = 0
        Me.TextBox_Num1.Name = "TextBox_Num1"
        Me.TextBox_Num1.Value = 1
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'TextBox_Num2
        '
        resources.ApplyResources(Me.TextBox_Num2, "TextBox_Num2")
        Me.TextBox_Num2.MaxValue = 65535
        Me.TextBox_Num2.MinValue = 0
        Me.TextBox_Num2.Name = "TextBox_Num2"
        Me.TextBox_Num2.Value = 1
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.Textbox_rng2)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Textbox_rng2
        '
        resources.ApplyResources(Me.Textbox_rng2, "Textbox_rng2")
        Me.Textbox_rng2.AddressStyle = CType(0, VelnoMex.Component.RangeAddressStyle)
        Me.Textbox_rng2.AllowOneCell = False
        Me.Textbox_rng2.Name = "Textbox_rng2"
        Me.Textbox_rng2.Prompt = "0行标题,0列标题范围"
        Me.Textbox_rng2.Title = "确认"
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.TextBox_Num4)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.TextBox_Num3)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TextBox_Num4
        '
        resources.ApplyResources(Me.TextBox_Num4, "TextBox_Num4")
        Me.TextBox_Num4.MaxValue = 65535
        Me.TextBox_Num4.MinValue = 1
        Me.TextBox_Num4.Name = "TextBox_Num4"
        Me.TextBox_Num4.Value = 1
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'TextBox_Num3
        '
        resources.ApplyResources(Me.TextBox_Num3, "TextBox_Num3")
        Me.TextBox_Num3.MaxValue = 65535
        Me.TextBox_Num3.MinValue = 1
        Me.TextBox_Num3.Name = "TextBox_Num3"
        Me.TextBox_Num3.Value = 1
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.ckComment3)
        Me.GroupBox3.Controls.Add(Me.ckResetTtl)
        Me.GroupBox3.Controls.Add(Me.ckDataTitle)
        Me.GroupBox3.Controls.Add(Me.chkTitleData)
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.GroupBox3.Controls.Add(Me.chkR2C)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'ckComment3
        '
        resources.ApplyResources(Me.ckComment3, "ckComment3")
        Me.ckComment3.Name = "ckComment3"
        Me.ckComment3.UseVisualStyleBackColor = True
        '
        'ckResetTtl
        '
        resources.ApplyResources(Me.ckResetTtl, "ckResetTtl")
        Me.ckResetTtl.Name = "ckResetTtl"
        Me.ckResetTtl.UseVisualStyleBackColor = True
        '
        'ckDataTitle
        '
        resources.ApplyResources(Me.ckDataTitle, "ckDataTitle")
        Me.ckDataTitle.Name = "ckDataTitle"
        Me.ckDataTitle.UseVisualStyleBackColor = True
        '
        'chkTitleData
        '
        resources.ApplyResources(Me.chkTitleData, "chkTitleData")
        Me.chkTitleData.Name = "chkTitleData"
        Me.chkTitleData.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        resources.ApplyResources(Me.CheckBox2, "CheckBox2")
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'chkR2C
        '
        resources.ApplyResources(Me.chkR2C, "chkR2C")
        Me.chkR2C.Name = "chkR2C"
        Me.chkR2C.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.tnumDJ)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.tnumData)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'tnumDJ
        '
        resources.ApplyResources(Me.tnumDJ, "tnumDJ")
        Me.tnumDJ.MaxValue = 100
        Me.tnumDJ.MinValue = 1
        Me.tnumDJ.Name = "tnumDJ"
        Me.tnumDJ.Value = 1
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'tnumData
        '
        resources.ApplyResources(Me.tnumData, "tnumData")
        Me.tnumData.MaxValue = 65535
        Me.tnumData.MinValue = 1
        Me.tnumData.Name = "tnumData"
        Me.tnumData.Value = 1
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.Panel5)
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Name = "Panel2"
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Controls.Add(Me.GroupBox1)
        Me.Panel5.Name = "Panel5"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'Dimension_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Name = "Dimension_Form"
        Me.ShowIcon = False
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.picSample, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgCols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
