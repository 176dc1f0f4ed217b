Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class WsSplit_Form : Inherits VelnoMex.Component.MyForm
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
        Me.components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(WsSplit_Form))
        Me.ToolTip1 = New ToolTip(Me.components)
        Me.lbtnMore = New System.Windows.Forms.LinkLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.nb1 = New System.Windows.Forms.NumericUpDown()
        Me.nb2 = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PanelMore1 = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.txtDelCol = New System.Windows.Forms.TextBox()
        Me.ckDelCol = New System.Windows.Forms.CheckBox()
        Me.ckAddNum = New System.Windows.Forms.CheckBox()
        Me.ckMerge = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtSumCol = New System.Windows.Forms.TextBox()
        Me.ckAddSumfx = New System.Windows.Forms.CheckBox()
        Me.PanelByKey = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.CmbFields2 = New System.Windows.Forms.ComboBox()
        Me.CmbFields = New System.Windows.Forms.ComboBox()
        Me.lkAddField = New System.Windows.Forms.LinkLabel()
        Me.LineControl1 = New VelnoMex.Component.LineControl()
        Me.ckNote1 = New System.Windows.Forms.CheckBox()
        Me.ckFormula1 = New System.Windows.Forms.CheckBox()
        Me.ckFmt1 = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ckSheetKeep = New System.Windows.Forms.CheckBox()
        Me.cbKey = New System.Windows.Forms.ComboBox()
        Me.txtKey = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.tbFixedName = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnFolder = New System.Windows.Forms.Button()
        Me.TBFolder = New System.Windows.Forms.TextBox()
        Me.CmbFileFormat = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ckSavetoWb = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.PanelMore2 = New System.Windows.Forms.Panel()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtDelCol2 = New System.Windows.Forms.TextBox()
        Me.ckDelCol2 = New System.Windows.Forms.CheckBox()
        Me.ckAddNum2 = New System.Windows.Forms.CheckBox()
        Me.ckMerge2 = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtSumCol2 = New System.Windows.Forms.TextBox()
        Me.ckAddSumfx2 = New System.Windows.Forms.CheckBox()
        Me.lbtnMore2 = New System.Windows.Forms.LinkLabel()
        Me.LineControl2 = New VelnoMex.Component.LineControl()
        Me.PanelByRows = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nbLines = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ckNote2 = New System.Windows.Forms.CheckBox()
        Me.ckFormula2 = New System.Windows.Forms.CheckBox()
        Me.ckFmt2 = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.ckSheetKeep2 = New System.Windows.Forms.CheckBox()
        Me.txtKey2 = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.TBFixedName2 = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.BtnSelectFolder = New System.Windows.Forms.Button()
        Me.TBFolder2 = New System.Windows.Forms.TextBox()
        Me.cmbExt = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ckSaveToWb2 = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureInfo5 = New VelnoMex.Component.PictureInfo()
        Me.nbTitle3 = New System.Windows.Forms.NumericUpDown()
        Me.nbEnd3 = New System.Windows.Forms.NumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.PictureInfo6 = New VelnoMex.Component.PictureInfo()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.PanelMore3 = New System.Windows.Forms.Panel()
        Me.ckMerge3 = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtSumCol3 = New System.Windows.Forms.TextBox()
        Me.ckSumfx3 = New System.Windows.Forms.CheckBox()
        Me.lbtnMore3 = New System.Windows.Forms.LinkLabel()
        Me.LineControl3 = New VelnoMex.Component.LineControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nbLines3 = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.ckNote3 = New System.Windows.Forms.CheckBox()
        Me.ckFormula3 = New System.Windows.Forms.CheckBox()
        Me.ckFmt3 = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ckSheetKeep3 = New System.Windows.Forms.CheckBox()
        Me.txtKey3 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TBFixedName3 = New System.Windows.Forms.TextBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.BtnSelectFolder3 = New System.Windows.Forms.Button()
        Me.TBFolder3 = New System.Windows.Forms.TextBox()
        Me.cmbExt3 = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ckSaveToWb3 = New System.Windows.Forms.CheckBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.lblState = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nb1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nb2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.PanelMore1.SuspendLayout()
        Me.PanelByKey.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.PanelMore2.SuspendLayout()
        Me.PanelByRows.SuspendLayout()
        CType(Me.nbLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbTitle3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nbEnd3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.PanelMore3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.nbLines3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox10.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbtnMore
        '
        resources.ApplyResources(Me.lbtnMore, "lbtnMore")
        Me.lbtnMore.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lbtnMore.Name = "lbtnMore"
        Me.lbtnMore.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lbtnMore, resources.GetString("lbtnMore.ToolTip"))
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.Button2)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.PictureInfo2)
        Me.GroupBox1.Controls.Add(Me.nb1)
        Me.GroupBox1.Controls.Add(Me.nb2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.PictureInfo1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.Name = "Label7"
        '
        'PictureInfo2
        '
        resources.ApplyResources(Me.PictureInfo2, "PictureInfo2")
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.TabStop = False
        '
        'nb1
        '
        resources.ApplyResources(Me.nb1, "nb1")
        Me.nb1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nb1.Name = "nb1"
        '
        'nb2
        '
        resources.ApplyResources(Me.nb2, "nb2")
        Me.nb2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nb2.Name = "nb2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Name = "Label3"
        '
        'PictureInfo1
        '
        resources.ApplyResources(Me.PictureInfo1, "PictureInfo1")
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lbtnMore)
        Me.GroupBox2.Controls.Add(Me.PanelMore1)
        Me.GroupBox2.Controls.Add(Me.PanelByKey)
        Me.GroupBox2.Controls.Add(Me.LineControl1)
        Me.GroupBox2.Controls.Add(Me.ckNote1)
        Me.GroupBox2.Controls.Add(Me.ckFormula1)
        Me.GroupBox2.Controls.Add(Me.ckFmt1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'PanelMore1
        '
        Me.PanelMore1.Controls.Add(Me.Label25)
        Me.PanelMore1.Controls.Add(Me.txtDelCol)
        Me.PanelMore1.Controls.Add(Me.ckDelCol)
        Me.PanelMore1.Controls.Add(Me.ckAddNum)
        Me.PanelMore1.Controls.Add(Me.ckMerge)
        Me.PanelMore1.Controls.Add(Me.Label24)
        Me.PanelMore1.Controls.Add(Me.txtSumCol)
        Me.PanelMore1.Controls.Add(Me.ckAddSumfx)
        resources.ApplyResources(Me.PanelMore1, "PanelMore1")
        Me.PanelMore1.Name = "PanelMore1"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label25.Name = "Label25"
        '
        'txtDelCol
        '
        resources.ApplyResources(Me.txtDelCol, "txtDelCol")
        Me.txtDelCol.Name = "txtDelCol"
        '
        'ckDelCol
        '
        resources.ApplyResources(Me.ckDelCol, "ckDelCol")
        Me.ckDelCol.Name = "ckDelCol"
        Me.ckDelCol.UseVisualStyleBackColor = True
        '
        'ckAddNum
        '
        resources.ApplyResources(Me.ckAddNum, "ckAddNum")
        Me.ckAddNum.Name = "ckAddNum"
        Me.ckAddNum.UseVisualStyleBackColor = True
        '
        'ckMerge
        '
        resources.ApplyResources(Me.ckMerge, "ckMerge")
        Me.ckMerge.Name = "ckMerge"
        Me.ckMerge.UseVisualStyleBackColor = True
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label24.Name = "Label24"
        '
        'txtSumCol
        '
        resources.ApplyResources(Me.txtSumCol, "txtSumCol")
        Me.txtSumCol.Name = "txtSumCol"
        '
        'ckAddSumfx
        '
        resources.ApplyResources(Me.ckAddSumfx, "ckAddSumfx")
        Me.ckAddSumfx.Name = "ckAddSumfx"
        Me.ckAddSumfx.UseVisualStyleBackColor = True
        '
        'PanelByKey
        '
        Me.PanelByKey.Controls.Add(Me.Label8)
        Me.PanelByKey.Controls.Add(Me.CmbFields2)
        Me.PanelByKey.Controls.Add(Me.CmbFields)
        Me.PanelByKey.Controls.Add(Me.lkAddField)
        resources.ApplyResources(Me.PanelByKey, "PanelByKey")
        Me.PanelByKey.Name = "PanelByKey"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'CmbFields2
        '
        Me.CmbFields2.FormattingEnabled = True
        resources.ApplyResources(Me.CmbFields2, "CmbFields2")
        Me.CmbFields2.Name = "CmbFields2"
        '
        'CmbFields
        '
        Me.CmbFields.FormattingEnabled = True
        resources.ApplyResources(Me.CmbFields, "CmbFields")
        Me.CmbFields.Name = "CmbFields"
        '
        'lkAddField
        '
        resources.ApplyResources(Me.lkAddField, "lkAddField")
        Me.lkAddField.Name = "lkAddField"
        Me.lkAddField.TabStop = True
        '
        'LineControl1
        '
        Me.LineControl1.LineColor = System.Drawing.Color.DarkGray
        Me.LineControl1.LineHeight = 1
        resources.ApplyResources(Me.LineControl1, "LineControl1")
        Me.LineControl1.Name = "LineControl1"
        '
        'ckNote1
        '
        resources.ApplyResources(Me.ckNote1, "ckNote1")
        Me.ckNote1.Checked = True
        Me.ckNote1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckNote1.Name = "ckNote1"
        Me.ckNote1.UseVisualStyleBackColor = True
        '
        'ckFormula1
        '
        resources.ApplyResources(Me.ckFormula1, "ckFormula1")
        Me.ckFormula1.Checked = True
        Me.ckFormula1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFormula1.Name = "ckFormula1"
        Me.ckFormula1.UseVisualStyleBackColor = True
        '
        'ckFmt1
        '
        resources.ApplyResources(Me.ckFmt1, "ckFmt1")
        Me.ckFmt1.Checked = True
        Me.ckFmt1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFmt1.Name = "ckFmt1"
        Me.ckFmt1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ckSheetKeep)
        Me.GroupBox4.Controls.Add(Me.cbKey)
        Me.GroupBox4.Controls.Add(Me.txtKey)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.tbFixedName)
        Me.GroupBox4.Controls.Add(Me.Panel1)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.ckSavetoWb)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'ckSheetKeep
        '
        resources.ApplyResources(Me.ckSheetKeep, "ckSheetKeep")
        Me.ckSheetKeep.Name = "ckSheetKeep"
        Me.ckSheetKeep.UseVisualStyleBackColor = True
        '
        'cbKey
        '
        Me.cbKey.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKey.FormattingEnabled = True
        Me.cbKey.Items.AddRange(New Object() {resources.GetString("cbKey.Items"), resources.GetString("cbKey.Items1")})
        resources.ApplyResources(Me.cbKey, "cbKey")
        Me.cbKey.Name = "cbKey"
        '
        'txtKey
        '
        resources.ApplyResources(Me.txtKey, "txtKey")
        Me.txtKey.Name = "txtKey"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'tbFixedName
        '
        resources.ApplyResources(Me.tbFixedName, "tbFixedName")
        Me.tbFixedName.Name = "tbFixedName"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnFolder)
        Me.Panel1.Controls.Add(Me.TBFolder)
        Me.Panel1.Controls.Add(Me.CmbFileFormat)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'btnFolder
        '
        Me.btnFolder.Image = My.Resources.MyImages.Format_Find
        resources.ApplyResources(Me.btnFolder, "btnFolder")
        Me.btnFolder.Name = "btnFolder"
        Me.ToolTip1.SetToolTip(Me.btnFolder, resources.GetString("btnFolder.ToolTip"))
        Me.btnFolder.UseVisualStyleBackColor = True
        '
        'TBFolder
        '
        resources.ApplyResources(Me.TBFolder, "TBFolder")
        Me.TBFolder.Name = "TBFolder"
        '
        'CmbFileFormat
        '
        Me.CmbFileFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFileFormat.FormattingEnabled = True
        Me.CmbFileFormat.Items.AddRange(New Object() {resources.GetString("CmbFileFormat.Items"), resources.GetString("CmbFileFormat.Items1")})
        resources.ApplyResources(Me.CmbFileFormat, "CmbFileFormat")
        Me.CmbFileFormat.Name = "CmbFileFormat"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'ckSavetoWb
        '
        resources.ApplyResources(Me.ckSavetoWb, "ckSavetoWb")
        Me.ckSavetoWb.Name = "ckSavetoWb"
        Me.ckSavetoWb.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Controls.Add(Me.GroupBox6)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.GroupBox7)
        Me.TabPage2.Controls.Add(Me.Button5)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.PictureInfo3)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown1)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.PictureInfo4)
        Me.GroupBox5.Controls.Add(Me.Label13)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label10.Name = "Label10"
        '
        'PictureInfo3
        '
        resources.ApplyResources(Me.PictureInfo3, "PictureInfo3")
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.TabStop = False
        '
        'NumericUpDown1
        '
        resources.ApplyResources(Me.NumericUpDown1, "NumericUpDown1")
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        '
        'NumericUpDown2
        '
        resources.ApplyResources(Me.NumericUpDown2, "NumericUpDown2")
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label12.Name = "Label12"
        '
        'PictureInfo4
        '
        resources.ApplyResources(Me.PictureInfo4, "PictureInfo4")
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.TabStop = False
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.Name = "Label13"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.PanelMore2)
        Me.GroupBox6.Controls.Add(Me.lbtnMore2)
        Me.GroupBox6.Controls.Add(Me.LineControl2)
        Me.GroupBox6.Controls.Add(Me.PanelByRows)
        Me.GroupBox6.Controls.Add(Me.ckNote2)
        Me.GroupBox6.Controls.Add(Me.ckFormula2)
        Me.GroupBox6.Controls.Add(Me.ckFmt2)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'PanelMore2
        '
        Me.PanelMore2.Controls.Add(Me.Label26)
        Me.PanelMore2.Controls.Add(Me.txtDelCol2)
        Me.PanelMore2.Controls.Add(Me.ckDelCol2)
        Me.PanelMore2.Controls.Add(Me.ckAddNum2)
        Me.PanelMore2.Controls.Add(Me.ckMerge2)
        Me.PanelMore2.Controls.Add(Me.Label27)
        Me.PanelMore2.Controls.Add(Me.txtSumCol2)
        Me.PanelMore2.Controls.Add(Me.ckAddSumfx2)
        resources.ApplyResources(Me.PanelMore2, "PanelMore2")
        Me.PanelMore2.Name = "PanelMore2"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label26.Name = "Label26"
        '
        'txtDelCol2
        '
        resources.ApplyResources(Me.txtDelCol2, "txtDelCol2")
        Me.txtDelCol2.Name = "txtDelCol2"
        '
        'ckDelCol2
        '
        resources.ApplyResources(Me.ckDelCol2, "ckDelCol2")
        Me.ckDelCol2.Name = "ckDelCol2"
        Me.ckDelCol2.UseVisualStyleBackColor = True
        '
        'ckAddNum2
        '
        resources.ApplyResources(Me.ckAddNum2, "ckAddNum2")
        Me.ckAddNum2.Name = "ckAddNum2"
        Me.ckAddNum2.UseVisualStyleBackColor = True
        '
        'ckMerge2
        '
        resources.ApplyResources(Me.ckMerge2, "ckMerge2")
        Me.ckMerge2.Name = "ckMerge2"
        Me.ckMerge2.UseVisualStyleBackColor = True
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label27.Name = "Label27"
        '
        'txtSumCol2
        '
        resources.ApplyResources(Me.txtSumCol2, "txtSumCol2")
        Me.txtSumCol2.Name = "txtSumCol2"
        '
        'ckAddSumfx2
        '
        resources.ApplyResources(Me.ckAddSumfx2, "ckAddSumfx2")
        Me.ckAddSumfx2.Name = "ckAddSumfx2"
        Me.ckAddSumfx2.UseVisualStyleBackColor = True
        '
        'lbtnMore2
        '
        resources.ApplyResources(Me.lbtnMore2, "lbtnMore2")
        Me.lbtnMore2.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lbtnMore2.Name = "lbtnMore2"
        Me.lbtnMore2.TabStop = True
        Me.ToolTip1.SetToolTip(Me.lbtnMore2, resources.GetString("lbtnMore2.ToolTip"))
        '
        'LineControl2
        '
        Me.LineControl2.LineColor = System.Drawing.Color.DarkGray
        Me.LineControl2.LineHeight = 1
        resources.ApplyResources(Me.LineControl2, "LineControl2")
        Me.LineControl2.Name = "LineControl2"
        '
        'PanelByRows
        '
        Me.PanelByRows.Controls.Add(Me.Label9)
        Me.PanelByRows.Controls.Add(Me.nbLines)
        Me.PanelByRows.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.PanelByRows, "PanelByRows")
        Me.PanelByRows.Name = "PanelByRows"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'nbLines
        '
        resources.ApplyResources(Me.nbLines, "nbLines")
        Me.nbLines.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nbLines.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbLines.Name = "nbLines"
        Me.nbLines.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'ckNote2
        '
        resources.ApplyResources(Me.ckNote2, "ckNote2")
        Me.ckNote2.Checked = True
        Me.ckNote2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckNote2.Name = "ckNote2"
        Me.ckNote2.UseVisualStyleBackColor = True
        '
        'ckFormula2
        '
        resources.ApplyResources(Me.ckFormula2, "ckFormula2")
        Me.ckFormula2.Checked = True
        Me.ckFormula2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFormula2.Name = "ckFormula2"
        Me.ckFormula2.UseVisualStyleBackColor = True
        '
        'ckFmt2
        '
        resources.ApplyResources(Me.ckFmt2, "ckFmt2")
        Me.ckFmt2.Checked = True
        Me.ckFmt2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFmt2.Name = "ckFmt2"
        Me.ckFmt2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.ckSheetKeep2)
        Me.GroupBox7.Controls.Add(Me.txtKey2)
        Me.GroupBox7.Controls.Add(Me.Label15)
        Me.GroupBox7.Controls.Add(Me.TBFixedName2)
        Me.GroupBox7.Controls.Add(Me.Panel3)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.ckSaveToWb2)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'ckSheetKeep2
        '
        resources.ApplyResources(Me.ckSheetKeep2, "ckSheetKeep2")
        Me.ckSheetKeep2.Name = "ckSheetKeep2"
        Me.ckSheetKeep2.UseVisualStyleBackColor = True
        '
        'txtKey2
        '
        resources.ApplyResources(Me.txtKey2, "txtKey2")
        Me.txtKey2.Name = "txtKey2"
        '
        'Label15
        '
        resources.ApplyResources(Me.Label15, "Label15")
        Me.Label15.Name = "Label15"
        '
        'TBFixedName2
        '
        resources.ApplyResources(Me.TBFixedName2, "TBFixedName2")
        Me.TBFixedName2.Name = "TBFixedName2"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.BtnSelectFolder)
        Me.Panel3.Controls.Add(Me.TBFolder2)
        Me.Panel3.Controls.Add(Me.cmbExt)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'BtnSelectFolder
        '
        Me.BtnSelectFolder.Image = My.Resources.MyImages.Format_Find
        resources.ApplyResources(Me.BtnSelectFolder, "BtnSelectFolder")
        Me.BtnSelectFolder.Name = "BtnSelectFolder"
        Me.ToolTip1.SetToolTip(Me.BtnSelectFolder, resources.GetString("BtnSelectFolder.ToolTip"))
        Me.BtnSelectFolder.UseVisualStyleBackColor = True
        '
        'TBFolder2
        '
        resources.ApplyResources(Me.TBFolder2, "TBFolder2")
        Me.TBFolder2.Name = "TBFolder2"
        '
        'cmbExt
        '
        Me.cmbExt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExt.FormattingEnabled = True
        Me.cmbExt.Items.AddRange(New Object() {resources.GetString("cmbExt.Items"), resources.GetString("cmbExt.Items1")})
        resources.ApplyResources(Me.cmbExt, "cmbExt")
        Me.cmbExt.Name = "cmbExt"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.Name = "Label16"
        '
        'ckSaveToWb2
        '
        resources.ApplyResources(Me.ckSaveToWb2, "ckSaveToWb2")
        Me.ckSaveToWb2.Name = "ckSaveToWb2"
        Me.ckSaveToWb2.UseVisualStyleBackColor = True
        '
        'Button5
        '
        resources.ApplyResources(Me.Button5, "Button5")
        Me.Button5.Name = "Button5"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox8)
        Me.TabPage3.Controls.Add(Me.GroupBox9)
        Me.TabPage3.Controls.Add(Me.Button4)
        Me.TabPage3.Controls.Add(Me.GroupBox10)
        Me.TabPage3.Controls.Add(Me.Button7)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.PictureInfo5)
        Me.GroupBox8.Controls.Add(Me.nbTitle3)
        Me.GroupBox8.Controls.Add(Me.nbEnd3)
        Me.GroupBox8.Controls.Add(Me.Label17)
        Me.GroupBox8.Controls.Add(Me.Label18)
        Me.GroupBox8.Controls.Add(Me.PictureInfo6)
        Me.GroupBox8.Controls.Add(Me.Label19)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label14.Name = "Label14"
        '
        'PictureInfo5
        '
        resources.ApplyResources(Me.PictureInfo5, "PictureInfo5")
        Me.PictureInfo5.Name = "PictureInfo5"
        Me.PictureInfo5.TabStop = False
        '
        'nbTitle3
        '
        resources.ApplyResources(Me.nbTitle3, "nbTitle3")
        Me.nbTitle3.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbTitle3.Name = "nbTitle3"
        '
        'nbEnd3
        '
        resources.ApplyResources(Me.nbEnd3, "nbEnd3")
        Me.nbEnd3.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.nbEnd3.Name = "nbEnd3"
        '
        'Label17
        '
        resources.ApplyResources(Me.Label17, "Label17")
        Me.Label17.Name = "Label17"
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label18.Name = "Label18"
        '
        'PictureInfo6
        '
        resources.ApplyResources(Me.PictureInfo6, "PictureInfo6")
        Me.PictureInfo6.Name = "PictureInfo6"
        Me.PictureInfo6.TabStop = False
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.Name = "Label19"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.PanelMore3)
        Me.GroupBox9.Controls.Add(Me.lbtnMore3)
        Me.GroupBox9.Controls.Add(Me.LineControl3)
        Me.GroupBox9.Controls.Add(Me.Panel2)
        Me.GroupBox9.Controls.Add(Me.ckNote3)
        Me.GroupBox9.Controls.Add(Me.ckFormula3)
        Me.GroupBox9.Controls.Add(Me.ckFmt3)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'PanelMore3
        '
        Me.PanelMore3.Controls.Add(Me.ckMerge3)
        Me.PanelMore3.Controls.Add(Me.Label28)
        Me.PanelMore3.Controls.Add(Me.txtSumCol3)
        Me.PanelMore3.Controls.Add(Me.ckSumfx3)
        resources.ApplyResources(Me.PanelMore3, "PanelMore3")
        Me.PanelMore3.Name = "PanelMore3"
        '
        'ckMerge3
        '
        resources.ApplyResources(Me.ckMerge3, "ckMerge3")
        Me.ckMerge3.Name = "ckMerge3"
        Me.ckMerge3.UseVisualStyleBackColor = True
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label28.Name = "Label28"
        '
        'txtSumCol3
        '
        resources.ApplyResources(Me.txtSumCol3, "txtSumCol3")
        Me.txtSumCol3.Name = "txtSumCol3"
        '
        'ckSumfx3
        '
        resources.ApplyResources(Me.ckSumfx3, "ckSumfx3")
        Me.ckSumfx3.Name = "ckSumfx3"
        Me.ckSumfx3.UseVisualStyleBackColor = True
        '
        'lbtnMore3
        '
        resources.ApplyResources(Me.lbtnMore3, "lbtnMore3")
        Me.lbtnMore3.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lbtnMore3.Name = "lbtnMore3"
        Me.lbtnMore3.TabStop = True
        '
        'LineControl3
        '
        Me.LineControl3.LineColor = System.Drawing.Color.DarkGray
        Me.LineControl3.LineHeight = 1
        resources.ApplyResources(Me.LineControl3, "LineControl3")
        Me.LineControl3.Name = "LineControl3"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.nbLines3)
        Me.Panel2.Controls.Add(Me.Label21)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Label20
        '
        resources.ApplyResources(Me.Label20, "Label20")
        Me.Label20.Name = "Label20"
        '
        'nbLines3
        '
        resources.ApplyResources(Me.nbLines3, "nbLines3")
        Me.nbLines3.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nbLines3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nbLines3.Name = "nbLines3"
        Me.nbLines3.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'ckNote3
        '
        resources.ApplyResources(Me.ckNote3, "ckNote3")
        Me.ckNote3.Checked = True
        Me.ckNote3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckNote3.Name = "ckNote3"
        Me.ckNote3.UseVisualStyleBackColor = True
        '
        'ckFormula3
        '
        resources.ApplyResources(Me.ckFormula3, "ckFormula3")
        Me.ckFormula3.Checked = True
        Me.ckFormula3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFormula3.Name = "ckFormula3"
        Me.ckFormula3.UseVisualStyleBackColor = True
        '
        'ckFmt3
        '
        resources.ApplyResources(Me.ckFmt3, "ckFmt3")
        Me.ckFmt3.Checked = True
        Me.ckFmt3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckFmt3.Name = "ckFmt3"
        Me.ckFmt3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        resources.ApplyResources(Me.Button4, "Button4")
        Me.Button4.Name = "Button4"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ckSheetKeep3)
        Me.GroupBox10.Controls.Add(Me.txtKey3)
        Me.GroupBox10.Controls.Add(Me.Label22)
        Me.GroupBox10.Controls.Add(Me.TBFixedName3)
        Me.GroupBox10.Controls.Add(Me.Panel4)
        Me.GroupBox10.Controls.Add(Me.Label23)
        Me.GroupBox10.Controls.Add(Me.ckSaveToWb3)
        resources.ApplyResources(Me.GroupBox10, "GroupBox10")
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.TabStop = False
        '
        'ckSheetKeep3
        '
        resources.ApplyResources(Me.ckSheetKeep3, "ckSheetKeep3")
        Me.ckSheetKeep3.Name = "ckSheetKeep3"
        Me.ckSheetKeep3.UseVisualStyleBackColor = True
        '
        'txtKey3
        '
        resources.ApplyResources(Me.txtKey3, "txtKey3")
        Me.txtKey3.Name = "txtKey3"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.Name = "Label22"
        '
        'TBFixedName3
        '
        resources.ApplyResources(Me.TBFixedName3, "TBFixedName3")
        Me.TBFixedName3.Name = "TBFixedName3"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.BtnSelectFolder3)
        Me.Panel4.Controls.Add(Me.TBFolder3)
        Me.Panel4.Controls.Add(Me.cmbExt3)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'BtnSelectFolder3
        '
        Me.BtnSelectFolder3.Image = My.Resources.MyImages.Format_Find
        resources.ApplyResources(Me.BtnSelectFolder3, "BtnSelectFolder3")
        Me.BtnSelectFolder3.Name = "BtnSelectFolder3"
        Me.ToolTip1.SetToolTip(Me.BtnSelectFolder3, resources.GetString("BtnSelectFolder3.ToolTip"))
        Me.BtnSelectFolder3.UseVisualStyleBackColor = True
        '
        'TBFolder3
        '
        resources.ApplyResources(Me.TBFolder3, "TBFolder3")
        Me.TBFolder3.Name = "TBFolder3"
        '
        'cmbExt3
        '
        Me.cmbExt3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExt3.FormattingEnabled = True
        Me.cmbExt3.Items.AddRange(New Object() {resources.GetString("cmbExt3.Items"), resources.GetString("cmbExt3.Items1")})
        resources.ApplyResources(Me.cmbExt3, "cmbExt3")
        Me.cmbExt3.Name = "cmbExt3"
        '
        'Label23
        '
        resources.ApplyResources(Me.Label23, "Label23")
        Me.Label23.Name = "Label23"
        '
        'ckSaveToWb3
        '
        resources.ApplyResources(Me.ckSaveToWb3, "ckSaveToWb3")
        Me.ckSaveToWb3.Name = "ckSaveToWb3"
        Me.ckSaveToWb3.UseVisualStyleBackColor = True
        '
        'Button7
        '
        resources.ApplyResources(Me.Button7, "Button7")
        Me.Button7.Name = "Button7"
        Me.Button7.UseVisualStyleBackColor = True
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
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.MyImages.WsSplit
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'WsSplit_Form
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "WsSplit_Form"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nb1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nb2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.PanelMore1.ResumeLayout(False)
        Me.PanelMore1.PerformLayout()
        Me.PanelByKey.ResumeLayout(False)
        Me.PanelByKey.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.PanelMore2.ResumeLayout(False)
        Me.PanelMore2.PerformLayout()
        Me.PanelByRows.ResumeLayout(False)
        Me.PanelByRows.PerformLayout()
        CType(Me.nbLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.PictureInfo5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nbTitle3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nbEnd3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.PanelMore3.ResumeLayout(False)
        Me.PanelMore3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.nbLines3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
