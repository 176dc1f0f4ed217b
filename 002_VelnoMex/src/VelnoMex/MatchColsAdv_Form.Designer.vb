Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MatchColsAdv_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MatchColsAdv_Form))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbMode = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ckLstSrc = New System.Windows.Forms.CheckedListBox()
        Me.nbDataSrc = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtSrcWs = New Component.TextBox_Sheet()
        Me.btnSingleOk = New System.Windows.Forms.Button()
        Me.lblModeTip = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New Component.PictureInfo()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsDelSelectMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsDelAllMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbMulDir = New System.Windows.Forms.ComboBox()
        Me.ckMulRlt = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.dgvPre = New System.Windows.Forms.DataGridView()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ckLstCur = New System.Windows.Forms.CheckedListBox()
        Me.nbCurWs = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtCurWs = New Component.TextBox_Sheet()
        Me.tbAdvCondLookup = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmbMulDir1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblModeTip1 = New System.Windows.Forms.Label()
        Me.ckResultLink1 = New System.Windows.Forms.CheckBox()
        Me.ckMulRlt1 = New System.Windows.Forms.CheckBox()
        Me.PictureInfo2 = New Component.PictureInfo()
        Me.cmbMode1 = New System.Windows.Forms.ComboBox()
        Me.btnMultiOk = New System.Windows.Forms.Button()
        Me.lblSetNum = New System.Windows.Forms.Label()
        Me.btnSet = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtSrcSheets = New VelnoMex.Component.TextBox_Sheets()
        Me.ckLstSrc1 = New System.Windows.Forms.CheckedListBox()
        Me.nbDataSrc1 = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtCurSheets = New VelnoMex.Component.TextBox_Sheets()
        Me.ckLstCur1 = New System.Windows.Forms.CheckedListBox()
        Me.nbCurWs1 = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.ckLstBatchCur = New System.Windows.Forms.CheckedListBox()
        Me.nbCurWs2 = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtBatchSheets = New VelnoMex.Component.TextBox_Sheets()
        Me.ckLstBatchSrc = New System.Windows.Forms.CheckedListBox()
        Me.nbDataSrc2 = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.cmbMulDir2 = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblModeTip2 = New System.Windows.Forms.Label()
        Me.ckResultLink2 = New System.Windows.Forms.CheckBox()
        Me.ckMulRlt2 = New System.Windows.Forms.CheckBox()
        Me.PictureInfo3 = New Component.PictureInfo()
        Me.cmbMode2 = New System.Windows.Forms.ComboBox()
        Me.btnBatchOk = New System.Windows.Forms.Button()
        Me.lblBatchNum = New System.Windows.Forms.Label()
        Me.btnBatchSet = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox2.SuspendLayout()
        CType(Me.nbDataSrc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.dgvPre, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nbCurWs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbAdvCondLookup.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nbDataSrc1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nbCurWs1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.nbCurWs2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbDataSrc2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        Me.ToolTip1.SetToolTip(Me.Label1, resources.GetString("Label1.ToolTip"))
        '
        'cmbMode
        '
        resources.ApplyResources(Me.cmbMode, "cmbMode")
        Me.cmbMode.FormattingEnabled = True
        Me.cmbMode.Name = "cmbMode"
        Me.ToolTip1.SetToolTip(Me.cmbMode, resources.GetString("cmbMode.ToolTip"))
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.ckLstSrc)
        Me.GroupBox2.Controls.Add(Me.nbDataSrc)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtSrcWs)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        '
        'ckLstSrc
        '
        resources.ApplyResources(Me.ckLstSrc, "ckLstSrc")
        Me.ckLstSrc.CheckOnClick = True
        Me.ckLstSrc.FormattingEnabled = True
        Me.ckLstSrc.Name = "ckLstSrc"
        Me.ToolTip1.SetToolTip(Me.ckLstSrc, resources.GetString("ckLstSrc.ToolTip"))
        '
        'nbDataSrc
        '
        resources.ApplyResources(Me.nbDataSrc, "nbDataSrc")
        Me.nbDataSrc.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nbDataSrc.Name = "nbDataSrc"
        Me.ToolTip1.SetToolTip(Me.nbDataSrc, resources.GetString("nbDataSrc.ToolTip"))
        Me.nbDataSrc.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        Me.ToolTip1.SetToolTip(Me.Label7, resources.GetString("Label7.ToolTip"))
        '
        'txtSrcWs
        '
        resources.ApplyResources(Me.txtSrcWs, "txtSrcWs")
        Me.txtSrcWs.Name = "txtSrcWs"
        Me.ToolTip1.SetToolTip(Me.txtSrcWs, resources.GetString("txtSrcWs.ToolTip"))
        '
        'btnSingleOk
        '
        resources.ApplyResources(Me.btnSingleOk, "btnSingleOk")
        Me.btnSingleOk.Name = "btnSingleOk"
        Me.ToolTip1.SetToolTip(Me.btnSingleOk, resources.GetString("btnSingleOk.ToolTip"))
        Me.btnSingleOk.UseVisualStyleBackColor = True
        '
        'lblModeTip
        '
        resources.ApplyResources(Me.lblModeTip, "lblModeTip")
        Me.lblModeTip.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblModeTip.Name = "lblModeTip"
        Me.ToolTip1.SetToolTip(Me.lblModeTip, resources.GetString("lblModeTip.ToolTip"))
        '
        'PictureInfo1
        '
        resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo1, resources.GetString("PictureInfo1.ToolTip"))
        '
        'ContextMenuStrip1
        '
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsDelSelectMenuItem, Me.tsDelAllMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ToolTip1.SetToolTip(Me.ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        '
        'tsDelSelectMenuItem
        '
        resources.ApplyResources(Me.tsDelSelectMenuItem, "tsDelSelectMenuItem")
        Me.tsDelSelectMenuItem.Name = "tsDelSelectMenuItem"
        '
        'tsDelAllMenuItem
        '
        resources.ApplyResources(Me.tsDelAllMenuItem, "tsDelAllMenuItem")
        Me.tsDelAllMenuItem.Name = "tsDelAllMenuItem"
        '
        'cmbMulDir
        '
        resources.ApplyResources(Me.cmbMulDir, "cmbMulDir")
        Me.cmbMulDir.FormattingEnabled = True
        Me.cmbMulDir.Name = "cmbMulDir"
        Me.ToolTip1.SetToolTip(Me.cmbMulDir, resources.GetString("cmbMulDir.ToolTip"))
        '
        'ckMulRlt
        '
        resources.ApplyResources(Me.ckMulRlt, "ckMulRlt")
        Me.ckMulRlt.Name = "ckMulRlt"
        Me.ToolTip1.SetToolTip(Me.ckMulRlt, resources.GetString("ckMulRlt.ToolTip"))
        Me.ckMulRlt.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.dgvPre)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        '
        'dgvPre
        '
        resources.ApplyResources(Me.dgvPre, "dgvPre")
        Me.dgvPre.AllowUserToAddRows = False
        Me.dgvPre.AllowUserToDeleteRows = False
        Me.dgvPre.BackgroundColor = System.Drawing.Color.White
        Me.dgvPre.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvPre.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(3)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvPre.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvPre.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvPre.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewImageColumn1, Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3})
        Me.dgvPre.ContextMenuStrip = Me.ContextMenuStrip1
        Me.dgvPre.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvPre.EnableHeadersVisualStyles = False
        Me.dgvPre.Name = "dgvPre"
        Me.dgvPre.RowHeadersVisible = False
        Me.dgvPre.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvPre.RowTemplate.Height = 23
        Me.dgvPre.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvPre.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.ToolTip1.SetToolTip(Me.dgvPre, resources.GetString("dgvPre.ToolTip"))
        '
        'DataGridViewImageColumn1
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.NullValue = resources.GetObject("DataGridViewCellStyle2.NullValue")
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.White
        Me.DataGridViewImageColumn1.DefaultCellStyle = DataGridViewCellStyle2
        resources.ApplyResources(Me.DataGridViewImageColumn1, "DataGridViewImageColumn1")
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'DataGridViewTextBoxColumn1
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn1, "DataGridViewTextBoxColumn1")
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn3
        '
        resources.ApplyResources(Me.DataGridViewTextBoxColumn3, "DataGridViewTextBoxColumn3")
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.ckLstCur)
        Me.GroupBox1.Controls.Add(Me.nbCurWs)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtCurWs)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        '
        'ckLstCur
        '
        resources.ApplyResources(Me.ckLstCur, "ckLstCur")
        Me.ckLstCur.CheckOnClick = True
        Me.ckLstCur.FormattingEnabled = True
        Me.ckLstCur.Name = "ckLstCur"
        Me.ToolTip1.SetToolTip(Me.ckLstCur, resources.GetString("ckLstCur.ToolTip"))
        '
        'nbCurWs
        '
        resources.ApplyResources(Me.nbCurWs, "nbCurWs")
        Me.nbCurWs.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nbCurWs.Name = "nbCurWs"
        Me.ToolTip1.SetToolTip(Me.nbCurWs, resources.GetString("nbCurWs.ToolTip"))
        Me.nbCurWs.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        Me.ToolTip1.SetToolTip(Me.Label9, resources.GetString("Label9.ToolTip"))
        '
        'txtCurWs
        '
        resources.ApplyResources(Me.txtCurWs, "txtCurWs")
        Me.txtCurWs.Name = "txtCurWs"
        Me.ToolTip1.SetToolTip(Me.txtCurWs, resources.GetString("txtCurWs.ToolTip"))
        '
        'tbAdvCondLookup
        '
        resources.ApplyResources(Me.tbAdvCondLookup, "tbAdvCondLookup")
        Me.tbAdvCondLookup.Controls.Add(Me.TabPage1)
        Me.tbAdvCondLookup.Controls.Add(Me.TabPage2)
        Me.tbAdvCondLookup.Controls.Add(Me.TabPage3)
        Me.tbAdvCondLookup.Name = "tbAdvCondLookup"
        Me.tbAdvCondLookup.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.tbAdvCondLookup, resources.GetString("tbAdvCondLookup.ToolTip"))
        '
        'TabPage1
        '
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.cmbMode)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.ckMulRlt)
        Me.TabPage1.Controls.Add(Me.btnSingleOk)
        Me.TabPage1.Controls.Add(Me.cmbMulDir)
        Me.TabPage1.Controls.Add(Me.PictureInfo1)
        Me.TabPage1.Controls.Add(Me.lblModeTip)
        Me.TabPage1.Name = "TabPage1"
        Me.ToolTip1.SetToolTip(Me.TabPage1, resources.GetString("TabPage1.ToolTip"))
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Controls.Add(Me.btnMultiOk)
        Me.TabPage2.Controls.Add(Me.lblSetNum)
        Me.TabPage2.Controls.Add(Me.btnSet)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Name = "TabPage2"
        Me.ToolTip1.SetToolTip(Me.TabPage2, resources.GetString("TabPage2.ToolTip"))
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.cmbMulDir1)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.lblModeTip1)
        Me.GroupBox4.Controls.Add(Me.ckResultLink1)
        Me.GroupBox4.Controls.Add(Me.ckMulRlt1)
        Me.GroupBox4.Controls.Add(Me.PictureInfo2)
        Me.GroupBox4.Controls.Add(Me.cmbMode1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox4, resources.GetString("GroupBox4.ToolTip"))
        '
        'cmbMulDir1
        '
        resources.ApplyResources(Me.cmbMulDir1, "cmbMulDir1")
        Me.cmbMulDir1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMulDir1.FormattingEnabled = True
        Me.cmbMulDir1.Name = "cmbMulDir1"
        Me.ToolTip1.SetToolTip(Me.cmbMulDir1, resources.GetString("cmbMulDir1.ToolTip"))
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        Me.ToolTip1.SetToolTip(Me.Label2, resources.GetString("Label2.ToolTip"))
        '
        'lblModeTip1
        '
        resources.ApplyResources(Me.lblModeTip1, "lblModeTip1")
        Me.lblModeTip1.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblModeTip1.Name = "lblModeTip1"
        Me.ToolTip1.SetToolTip(Me.lblModeTip1, resources.GetString("lblModeTip1.ToolTip"))
        '
        'ckResultLink1
        '
        resources.ApplyResources(Me.ckResultLink1, "ckResultLink1")
        Me.ckResultLink1.Name = "ckResultLink1"
        Me.ToolTip1.SetToolTip(Me.ckResultLink1, resources.GetString("ckResultLink1.ToolTip"))
        Me.ckResultLink1.UseVisualStyleBackColor = True
        '
        'ckMulRlt1
        '
        resources.ApplyResources(Me.ckMulRlt1, "ckMulRlt1")
        Me.ckMulRlt1.Name = "ckMulRlt1"
        Me.ToolTip1.SetToolTip(Me.ckMulRlt1, resources.GetString("ckMulRlt1.ToolTip"))
        Me.ckMulRlt1.UseVisualStyleBackColor = True
        '
        'PictureInfo2
        '
        resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo2, resources.GetString("PictureInfo2.ToolTip"))
        '
        'cmbMode1
        '
        resources.ApplyResources(Me.cmbMode1, "cmbMode1")
        Me.cmbMode1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMode1.FormattingEnabled = True
        Me.cmbMode1.Name = "cmbMode1"
        Me.ToolTip1.SetToolTip(Me.cmbMode1, resources.GetString("cmbMode1.ToolTip"))
        '
        'btnMultiOk
        '
        resources.ApplyResources(Me.btnMultiOk, "btnMultiOk")
        Me.btnMultiOk.Name = "btnMultiOk"
        Me.ToolTip1.SetToolTip(Me.btnMultiOk, resources.GetString("btnMultiOk.ToolTip"))
        Me.btnMultiOk.UseVisualStyleBackColor = True
        '
        'lblSetNum
        '
        resources.ApplyResources(Me.lblSetNum, "lblSetNum")
        Me.lblSetNum.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblSetNum.Name = "lblSetNum"
        Me.ToolTip1.SetToolTip(Me.lblSetNum, resources.GetString("lblSetNum.ToolTip"))
        '
        'btnSet
        '
        resources.ApplyResources(Me.btnSet, "btnSet")
        Me.btnSet.Name = "btnSet"
        Me.ToolTip1.SetToolTip(Me.btnSet, resources.GetString("btnSet.ToolTip"))
        Me.btnSet.UseVisualStyleBackColor = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        Me.ToolTip1.SetToolTip(Me.Label4, resources.GetString("Label4.ToolTip"))
        '
        'GroupBox5
        '
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Controls.Add(Me.Panel1)
        Me.GroupBox5.Controls.Add(Me.txtSrcSheets)
        Me.GroupBox5.Controls.Add(Me.ckLstSrc1)
        Me.GroupBox5.Controls.Add(Me.nbDataSrc1)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox5, resources.GetString("GroupBox5.ToolTip"))
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Name = "Panel1"
        Me.ToolTip1.SetToolTip(Me.Panel1, resources.GetString("Panel1.ToolTip"))
        '
        'txtSrcSheets
        '
        resources.ApplyResources(Me.txtSrcSheets, "txtSrcSheets")
        Me.txtSrcSheets.Name = "txtSrcSheets"
        Me.ToolTip1.SetToolTip(Me.txtSrcSheets, resources.GetString("txtSrcSheets.ToolTip"))
        '
        'ckLstSrc1
        '
        resources.ApplyResources(Me.ckLstSrc1, "ckLstSrc1")
        Me.ckLstSrc1.CheckOnClick = True
        Me.ckLstSrc1.FormattingEnabled = True
        Me.ckLstSrc1.Name = "ckLstSrc1"
        Me.ToolTip1.SetToolTip(Me.ckLstSrc1, resources.GetString("ckLstSrc1.ToolTip"))
        '
        'nbDataSrc1
        '
        resources.ApplyResources(Me.nbDataSrc1, "nbDataSrc1")
        Me.nbDataSrc1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nbDataSrc1.Name = "nbDataSrc1"
        Me.ToolTip1.SetToolTip(Me.nbDataSrc1, resources.GetString("nbDataSrc1.ToolTip"))
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        Me.ToolTip1.SetToolTip(Me.Label5, resources.GetString("Label5.ToolTip"))
        '
        'GroupBox6
        '
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Controls.Add(Me.Panel2)
        Me.GroupBox6.Controls.Add(Me.txtCurSheets)
        Me.GroupBox6.Controls.Add(Me.ckLstCur1)
        Me.GroupBox6.Controls.Add(Me.nbCurWs1)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox6, resources.GetString("GroupBox6.ToolTip"))
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Name = "Panel2"
        Me.ToolTip1.SetToolTip(Me.Panel2, resources.GetString("Panel2.ToolTip"))
        '
        'txtCurSheets
        '
        resources.ApplyResources(Me.txtCurSheets, "txtCurSheets")
        Me.txtCurSheets.Name = "txtCurSheets"
        Me.ToolTip1.SetToolTip(Me.txtCurSheets, resources.GetString("txtCurSheets.ToolTip"))
        '
        'ckLstCur1
        '
        resources.ApplyResources(Me.ckLstCur1, "ckLstCur1")
        Me.ckLstCur1.CheckOnClick = True
        Me.ckLstCur1.FormattingEnabled = True
        Me.ckLstCur1.Name = "ckLstCur1"
        Me.ToolTip1.SetToolTip(Me.ckLstCur1, resources.GetString("ckLstCur1.ToolTip"))
        '
        'nbCurWs1
        '
        resources.ApplyResources(Me.nbCurWs1, "nbCurWs1")
        Me.nbCurWs1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nbCurWs1.Name = "nbCurWs1"
        Me.ToolTip1.SetToolTip(Me.nbCurWs1, resources.GetString("nbCurWs1.ToolTip"))
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        Me.ToolTip1.SetToolTip(Me.Label6, resources.GetString("Label6.ToolTip"))
        '
        'TabPage3
        '
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Controls.Add(Me.GroupBox7)
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.btnBatchOk)
        Me.TabPage3.Controls.Add(Me.lblBatchNum)
        Me.TabPage3.Controls.Add(Me.btnBatchSet)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Name = "TabPage3"
        Me.ToolTip1.SetToolTip(Me.TabPage3, resources.GetString("TabPage3.ToolTip"))
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.Panel4)
        Me.GroupBox7.Controls.Add(Me.ckLstBatchCur)
        Me.GroupBox7.Controls.Add(Me.nbCurWs2)
        Me.GroupBox7.Controls.Add(Me.Label8)
        Me.GroupBox7.Controls.Add(Me.Panel3)
        Me.GroupBox7.Controls.Add(Me.txtBatchSheets)
        Me.GroupBox7.Controls.Add(Me.ckLstBatchSrc)
        Me.GroupBox7.Controls.Add(Me.nbDataSrc2)
        Me.GroupBox7.Controls.Add(Me.Label10)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox7, resources.GetString("GroupBox7.ToolTip"))
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        Me.ToolTip1.SetToolTip(Me.Label11, resources.GetString("Label11.ToolTip"))
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Name = "Panel4"
        Me.ToolTip1.SetToolTip(Me.Panel4, resources.GetString("Panel4.ToolTip"))
        '
        'ckLstBatchCur
        '
        resources.ApplyResources(Me.ckLstBatchCur, "ckLstBatchCur")
        Me.ckLstBatchCur.CheckOnClick = True
        Me.ckLstBatchCur.FormattingEnabled = True
        Me.ckLstBatchCur.Name = "ckLstBatchCur"
        Me.ToolTip1.SetToolTip(Me.ckLstBatchCur, resources.GetString("ckLstBatchCur.ToolTip"))
        '
        'nbCurWs2
        '
        resources.ApplyResources(Me.nbCurWs2, "nbCurWs2")
        Me.nbCurWs2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nbCurWs2.Name = "nbCurWs2"
        Me.ToolTip1.SetToolTip(Me.nbCurWs2, resources.GetString("nbCurWs2.ToolTip"))
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        Me.ToolTip1.SetToolTip(Me.Label8, resources.GetString("Label8.ToolTip"))
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Name = "Panel3"
        Me.ToolTip1.SetToolTip(Me.Panel3, resources.GetString("Panel3.ToolTip"))
        '
        'txtBatchSheets
        '
        resources.ApplyResources(Me.txtBatchSheets, "txtBatchSheets")
        Me.txtBatchSheets.Name = "txtBatchSheets"
        Me.ToolTip1.SetToolTip(Me.txtBatchSheets, resources.GetString("txtBatchSheets.ToolTip"))
        '
        'ckLstBatchSrc
        '
        resources.ApplyResources(Me.ckLstBatchSrc, "ckLstBatchSrc")
        Me.ckLstBatchSrc.CheckOnClick = True
        Me.ckLstBatchSrc.FormattingEnabled = True
        Me.ckLstBatchSrc.Name = "ckLstBatchSrc"
        Me.ToolTip1.SetToolTip(Me.ckLstBatchSrc, resources.GetString("ckLstBatchSrc.ToolTip"))
        '
        'nbDataSrc2
        '
        resources.ApplyResources(Me.nbDataSrc2, "nbDataSrc2")
        Me.nbDataSrc2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nbDataSrc2.Name = "nbDataSrc2"
        Me.ToolTip1.SetToolTip(Me.nbDataSrc2, resources.GetString("nbDataSrc2.ToolTip"))
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        Me.ToolTip1.SetToolTip(Me.Label10, resources.GetString("Label10.ToolTip"))
        '
        'GroupBox8
        '
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Controls.Add(Me.cmbMulDir2)
        Me.GroupBox8.Controls.Add(Me.Label12)
        Me.GroupBox8.Controls.Add(Me.lblModeTip2)
        Me.GroupBox8.Controls.Add(Me.ckResultLink2)
        Me.GroupBox8.Controls.Add(Me.ckMulRlt2)
        Me.GroupBox8.Controls.Add(Me.PictureInfo3)
        Me.GroupBox8.Controls.Add(Me.cmbMode2)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        Me.ToolTip1.SetToolTip(Me.GroupBox8, resources.GetString("GroupBox8.ToolTip"))
        '
        'cmbMulDir2
        '
        resources.ApplyResources(Me.cmbMulDir2, "cmbMulDir2")
        Me.cmbMulDir2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMulDir2.FormattingEnabled = True
        Me.cmbMulDir2.Name = "cmbMulDir2"
        Me.ToolTip1.SetToolTip(Me.cmbMulDir2, resources.GetString("cmbMulDir2.ToolTip"))
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        Me.ToolTip1.SetToolTip(Me.Label12, resources.GetString("Label12.ToolTip"))
        '
        'lblModeTip2
        '
        resources.ApplyResources(Me.lblModeTip2, "lblModeTip2")
        Me.lblModeTip2.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblModeTip2.Name = "lblModeTip2"
        Me.ToolTip1.SetToolTip(Me.lblModeTip2, resources.GetString("lblModeTip2.ToolTip"))
        '
        'ckResultLink2
        '
        resources.ApplyResources(Me.ckResultLink2, "ckResultLink2")
        Me.ckResultLink2.Name = "ckResultLink2"
        Me.ToolTip1.SetToolTip(Me.ckResultLink2, resources.GetString("ckResultLink2.ToolTip"))
        Me.ckResultLink2.UseVisualStyleBackColor = True
        '
        'ckMulRlt2
        '
        resources.ApplyResources(Me.ckMulRlt2, "ckMulRlt2")
        Me.ckMulRlt2.Name = "ckMulRlt2"
        Me.ToolTip1.SetToolTip(Me.ckMulRlt2, resources.GetString("ckMulRlt2.ToolTip"))
        Me.ckMulRlt2.UseVisualStyleBackColor = True
        '
        'PictureInfo3
        '
        resources.ApplyResources(Me.PictureInfo3, "PictureInfo3")
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureInfo3, resources.GetString("PictureInfo3.ToolTip"))
        '
        'cmbMode2
        '
        resources.ApplyResources(Me.cmbMode2, "cmbMode2")
        Me.cmbMode2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMode2.FormattingEnabled = True
        Me.cmbMode2.Name = "cmbMode2"
        Me.ToolTip1.SetToolTip(Me.cmbMode2, resources.GetString("cmbMode2.ToolTip"))
        '
        'btnBatchOk
        '
        resources.ApplyResources(Me.btnBatchOk, "btnBatchOk")
        Me.btnBatchOk.Name = "btnBatchOk"
        Me.ToolTip1.SetToolTip(Me.btnBatchOk, resources.GetString("btnBatchOk.ToolTip"))
        Me.btnBatchOk.UseVisualStyleBackColor = True
        '
        'lblBatchNum
        '
        resources.ApplyResources(Me.lblBatchNum, "lblBatchNum")
        Me.lblBatchNum.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblBatchNum.Name = "lblBatchNum"
        Me.ToolTip1.SetToolTip(Me.lblBatchNum, resources.GetString("lblBatchNum.ToolTip"))
        '
        'btnBatchSet
        '
        resources.ApplyResources(Me.btnBatchSet, "btnBatchSet")
        Me.btnBatchSet.Name = "btnBatchSet"
        Me.ToolTip1.SetToolTip(Me.btnBatchSet, resources.GetString("btnBatchSet.ToolTip"))
        Me.btnBatchSet.UseVisualStyleBackColor = True
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        Me.ToolTip1.SetToolTip(Me.Label14, resources.GetString("Label14.ToolTip"))
        '
        'MatchColsAdv_Form
        '
        Me.AcceptButton = Me.btnSingleOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.tbAdvCondLookup)
        Me.Name = "MatchColsAdv_Form"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nbDataSrc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.dgvPre, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nbCurWs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbAdvCondLookup.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nbDataSrc1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nbCurWs1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.nbCurWs2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nbDataSrc2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
