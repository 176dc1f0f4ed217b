Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MultiReplace_Form
    Inherits Component.MyForm

    'NOTE: The following procedure Is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MultiReplace_Form))
        GroupBox1 = New GroupBox()
        ckSpecifiedArea = New CheckBox()
        tbRngSpecified = New Component.Textbox_rng()
        btnReflsh = New Button()
        SheetsSelect1 = New Component.SheetsSelect()
        PictureInfo1 = New Component.PictureInfo()
        Label2 = New Label()
        ListBox1 = New ListBox()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        tsAddFileMenuItem = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        tsDelSelectMenuItem = New ToolStripMenuItem()
        tsDelAllMenuItem = New ToolStripMenuItem()
        rdSpecifiedWb = New RadioButton()
        rdSpecifiedWs = New RadioButton()
        GroupBox2 = New GroupBox()
        ckDateTime = New CheckBox()
        btnSetConfig = New Button()
        pnlFont = New Panel()
        ckFont = New CheckBox()
        cbFontCell = New ComboBox()
        ckLink = New CheckBox()
        btnSaveConfig = New Button()
        ckComment = New CheckBox()
        btnLoadConfig = New Button()
        ckFormula = New CheckBox()
        btnCreateConfig = New Button()
        ckValue = New CheckBox()
        Label3 = New Label()
        tbWbWsName = New TextBox()
        Label1 = New Label()
        btnOk = New Button()
        btnExit = New Button()
        ckReplaceOnce = New CheckBox()
        ckTagColor = New CheckBox()
        GroupBox3 = New GroupBox()
        ckCell = New CheckBox()
        ckUpCase = New CheckBox()
        lblColor = New Label()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        Panel1 = New Panel()
        ToolTip1 = New ToolTip(components)
        GroupBox1.SuspendLayout()
        CType(PictureInfo1, ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStrip1.SuspendLayout()
        GroupBox2.SuspendLayout()
        pnlFont.SuspendLayout()
        GroupBox3.SuspendLayout()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        Panel1.SuspendLayout()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        resources.ApplyResources(GroupBox1, "GroupBox1")
        GroupBox1.Controls.Add(ckSpecifiedArea)
        GroupBox1.Controls.Add(tbRngSpecified)
        GroupBox1.Controls.Add(btnReflsh)
        GroupBox1.Controls.Add(SheetsSelect1)
        GroupBox1.Controls.Add(PictureInfo1)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(ListBox1)
        GroupBox1.Controls.Add(rdSpecifiedWb)
        GroupBox1.Controls.Add(rdSpecifiedWs)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.TabStop = False
        ToolTip1.SetToolTip(GroupBox1, resources.GetString("GroupBox1.ToolTip"))
        ' 
        ' ckSpecifiedArea
        ' 
        resources.ApplyResources(ckSpecifiedArea, "ckSpecifiedArea")
        ckSpecifiedArea.Name = "ckSpecifiedArea"
        ToolTip1.SetToolTip(ckSpecifiedArea, resources.GetString("ckSpecifiedArea.ToolTip"))
        ckSpecifiedArea.UseVisualStyleBackColor = True
        ' 
        ' tbRngSpecified
        ' 
        resources.ApplyResources(tbRngSpecified, "tbRngSpecified")
        tbRngSpecified.AddressStyle = Component.RangeAddressStyle.R1C1
        tbRngSpecified.AllowOneCell = False
        tbRngSpecified.Name = "tbRngSpecified"
        tbRngSpecified.Prompt = "请选择一个范围。"
        tbRngSpecified.Title = "提示"
        ToolTip1.SetToolTip(tbRngSpecified, resources.GetString("tbRngSpecified.ToolTip"))
        ' 
        ' btnReflsh
        ' 
        resources.ApplyResources(btnReflsh, "btnReflsh")
        btnReflsh.Image = My.Resources.Resources.refresh16
        btnReflsh.Name = "btnReflsh"
        ToolTip1.SetToolTip(btnReflsh, resources.GetString("btnReflsh.ToolTip"))
        btnReflsh.UseVisualStyleBackColor = True
        ' 
        ' SheetsSelect1
        ' 
        resources.ApplyResources(SheetsSelect1, "SheetsSelect1")
        SheetsSelect1.Name = "SheetsSelect1"
        ToolTip1.SetToolTip(SheetsSelect1, resources.GetString("SheetsSelect1.ToolTip"))
        ' 
        ' PictureInfo1
        ' 
        resources.ApplyResources(PictureInfo1, "PictureInfo1")
        PictureInfo1.Name = "PictureInfo1"
        PictureInfo1.TabStop = False
        ToolTip1.SetToolTip(PictureInfo1, resources.GetString("PictureInfo1.ToolTip"))
        ' 
        ' Label2
        ' 
        resources.ApplyResources(Label2, "Label2")
        Label2.ForeColor = Color.DarkGreen
        Label2.Name = "Label2"
        ToolTip1.SetToolTip(Label2, resources.GetString("Label2.ToolTip"))
        ' 
        ' ListBox1
        ' 
        resources.ApplyResources(ListBox1, "ListBox1")
        ListBox1.AllowDrop = True
        ListBox1.ContextMenuStrip = ContextMenuStrip1
        ListBox1.FormattingEnabled = True
        ListBox1.Name = "ListBox1"
        ListBox1.SelectionMode = SelectionMode.MultiExtended
        ToolTip1.SetToolTip(ListBox1, resources.GetString("ListBox1.ToolTip"))
        ' 
        ' ContextMenuStrip1
        ' 
        resources.ApplyResources(ContextMenuStrip1, "ContextMenuStrip1")
        ContextMenuStrip1.ImageScalingSize = New Size(20, 20)
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {tsAddFileMenuItem, ToolStripSeparator1, tsDelSelectMenuItem, tsDelAllMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ToolTip1.SetToolTip(ContextMenuStrip1, resources.GetString("ContextMenuStrip1.ToolTip"))
        ' 
        ' tsAddFileMenuItem
        ' 
        resources.ApplyResources(tsAddFileMenuItem, "tsAddFileMenuItem")
        tsAddFileMenuItem.Name = "tsAddFileMenuItem"
        ' 
        ' ToolStripSeparator1
        ' 
        resources.ApplyResources(ToolStripSeparator1, "ToolStripSeparator1")
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ' 
        ' tsDelSelectMenuItem
        ' 
        resources.ApplyResources(tsDelSelectMenuItem, "tsDelSelectMenuItem")
        tsDelSelectMenuItem.Name = "tsDelSelectMenuItem"
        ' 
        ' tsDelAllMenuItem
        ' 
        resources.ApplyResources(tsDelAllMenuItem, "tsDelAllMenuItem")
        tsDelAllMenuItem.Name = "tsDelAllMenuItem"
        ' 
        ' rdSpecifiedWb
        ' 
        resources.ApplyResources(rdSpecifiedWb, "rdSpecifiedWb")
        rdSpecifiedWb.Name = "rdSpecifiedWb"
        rdSpecifiedWb.TabStop = True
        ToolTip1.SetToolTip(rdSpecifiedWb, resources.GetString("rdSpecifiedWb.ToolTip"))
        rdSpecifiedWb.UseVisualStyleBackColor = True
        ' 
        ' rdSpecifiedWs
        ' 
        resources.ApplyResources(rdSpecifiedWs, "rdSpecifiedWs")
        rdSpecifiedWs.Checked = True
        rdSpecifiedWs.Name = "rdSpecifiedWs"
        rdSpecifiedWs.TabStop = True
        ToolTip1.SetToolTip(rdSpecifiedWs, resources.GetString("rdSpecifiedWs.ToolTip"))
        rdSpecifiedWs.UseVisualStyleBackColor = True
        ' 
        ' GroupBox2
        ' 
        resources.ApplyResources(GroupBox2, "GroupBox2")
        GroupBox2.Controls.Add(ckDateTime)
        GroupBox2.Controls.Add(btnSetConfig)
        GroupBox2.Controls.Add(pnlFont)
        GroupBox2.Controls.Add(ckLink)
        GroupBox2.Controls.Add(btnSaveConfig)
        GroupBox2.Controls.Add(ckComment)
        GroupBox2.Controls.Add(btnLoadConfig)
        GroupBox2.Controls.Add(ckFormula)
        GroupBox2.Controls.Add(btnCreateConfig)
        GroupBox2.Controls.Add(ckValue)
        GroupBox2.Controls.Add(Label3)
        GroupBox2.Controls.Add(tbWbWsName)
        GroupBox2.Controls.Add(Label1)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.TabStop = False
        ToolTip1.SetToolTip(GroupBox2, resources.GetString("GroupBox2.ToolTip"))
        ' 
        ' ckDateTime
        ' 
        resources.ApplyResources(ckDateTime, "ckDateTime")
        ckDateTime.Name = "ckDateTime"
        ToolTip1.SetToolTip(ckDateTime, resources.GetString("ckDateTime.ToolTip"))
        ckDateTime.UseVisualStyleBackColor = True
        ' 
        ' btnSetConfig
        ' 
        resources.ApplyResources(btnSetConfig, "btnSetConfig")
        btnSetConfig.Image = My.Resources.Resources._019_14
        btnSetConfig.Name = "btnSetConfig"
        ToolTip1.SetToolTip(btnSetConfig, resources.GetString("btnSetConfig.ToolTip"))
        btnSetConfig.UseVisualStyleBackColor = True
        ' 
        ' pnlFont
        ' 
        resources.ApplyResources(pnlFont, "pnlFont")
        pnlFont.BackColor = Color.Transparent
        pnlFont.Controls.Add(ckFont)
        pnlFont.Controls.Add(cbFontCell)
        pnlFont.Name = "pnlFont"
        ToolTip1.SetToolTip(pnlFont, resources.GetString("pnlFont.ToolTip"))
        ' 
        ' ckFont
        ' 
        resources.ApplyResources(ckFont, "ckFont")
        ckFont.Name = "ckFont"
        ToolTip1.SetToolTip(ckFont, resources.GetString("ckFont.ToolTip"))
        ckFont.UseVisualStyleBackColor = True
        ' 
        ' cbFontCell
        ' 
        resources.ApplyResources(cbFontCell, "cbFontCell")
        cbFontCell.DropDownStyle = ComboBoxStyle.DropDownList
        cbFontCell.FormattingEnabled = True
        cbFontCell.Items.AddRange(New Object() {resources.GetString("cbFontCell.Items"), resources.GetString("cbFontCell.Items1")})
        cbFontCell.Name = "cbFontCell"
        ToolTip1.SetToolTip(cbFontCell, resources.GetString("cbFontCell.ToolTip"))
        ' 
        ' ckLink
        ' 
        resources.ApplyResources(ckLink, "ckLink")
        ckLink.Name = "ckLink"
        ToolTip1.SetToolTip(ckLink, resources.GetString("ckLink.ToolTip"))
        ckLink.UseVisualStyleBackColor = True
        ' 
        ' btnSaveConfig
        ' 
        resources.ApplyResources(btnSaveConfig, "btnSaveConfig")
        btnSaveConfig.Image = My.Resources.Resources.Save16
        btnSaveConfig.Name = "btnSaveConfig"
        ToolTip1.SetToolTip(btnSaveConfig, resources.GetString("btnSaveConfig.ToolTip"))
        btnSaveConfig.UseVisualStyleBackColor = True
        ' 
        ' ckComment
        ' 
        resources.ApplyResources(ckComment, "ckComment")
        ckComment.Name = "ckComment"
        ToolTip1.SetToolTip(ckComment, resources.GetString("ckComment.ToolTip"))
        ckComment.UseVisualStyleBackColor = True
        ' 
        ' btnLoadConfig
        ' 
        resources.ApplyResources(btnLoadConfig, "btnLoadConfig")
        btnLoadConfig.Image = My.Resources.Resources.Open16
        btnLoadConfig.Name = "btnLoadConfig"
        ToolTip1.SetToolTip(btnLoadConfig, resources.GetString("btnLoadConfig.ToolTip"))
        btnLoadConfig.UseVisualStyleBackColor = True
        ' 
        ' ckFormula
        ' 
        resources.ApplyResources(ckFormula, "ckFormula")
        ckFormula.Name = "ckFormula"
        ToolTip1.SetToolTip(ckFormula, resources.GetString("ckFormula.ToolTip"))
        ckFormula.UseVisualStyleBackColor = True
        ' 
        ' btnCreateConfig
        ' 
        resources.ApplyResources(btnCreateConfig, "btnCreateConfig")
        btnCreateConfig.Image = My.Resources.Resources.icons8_add_16
        btnCreateConfig.Name = "btnCreateConfig"
        ToolTip1.SetToolTip(btnCreateConfig, resources.GetString("btnCreateConfig.ToolTip"))
        btnCreateConfig.UseVisualStyleBackColor = True
        ' 
        ' ckValue
        ' 
        resources.ApplyResources(ckValue, "ckValue")
        ckValue.Checked = True
        ckValue.CheckState = CheckState.Checked
        ckValue.Name = "ckValue"
        ToolTip1.SetToolTip(ckValue, resources.GetString("ckValue.ToolTip"))
        ckValue.UseVisualStyleBackColor = True
        ' 
        ' Label3
        ' 
        resources.ApplyResources(Label3, "Label3")
        Label3.Name = "Label3"
        ToolTip1.SetToolTip(Label3, resources.GetString("Label3.ToolTip"))
        ' 
        ' tbWbWsName
        ' 
        resources.ApplyResources(tbWbWsName, "tbWbWsName")
        tbWbWsName.Name = "tbWbWsName"
        tbWbWsName.ReadOnly = True
        ToolTip1.SetToolTip(tbWbWsName, resources.GetString("tbWbWsName.ToolTip"))
        ' 
        ' Label1
        ' 
        resources.ApplyResources(Label1, "Label1")
        Label1.Name = "Label1"
        ToolTip1.SetToolTip(Label1, resources.GetString("Label1.ToolTip"))
        ' 
        ' btnOk
        ' 
        resources.ApplyResources(btnOk, "btnOk")
        btnOk.Name = "btnOk"
        ToolTip1.SetToolTip(btnOk, resources.GetString("btnOk.ToolTip"))
        btnOk.UseVisualStyleBackColor = True
        ' 
        ' btnExit
        ' 
        resources.ApplyResources(btnExit, "btnExit")
        btnExit.Name = "btnExit"
        ToolTip1.SetToolTip(btnExit, resources.GetString("btnExit.ToolTip"))
        btnExit.UseVisualStyleBackColor = True
        ' 
        ' ckReplaceOnce
        ' 
        resources.ApplyResources(ckReplaceOnce, "ckReplaceOnce")
        ckReplaceOnce.Checked = True
        ckReplaceOnce.CheckState = CheckState.Checked
        ckReplaceOnce.Name = "ckReplaceOnce"
        ToolTip1.SetToolTip(ckReplaceOnce, resources.GetString("ckReplaceOnce.ToolTip"))
        ckReplaceOnce.UseVisualStyleBackColor = True
        ' 
        ' ckTagColor
        ' 
        resources.ApplyResources(ckTagColor, "ckTagColor")
        ckTagColor.Name = "ckTagColor"
        ToolTip1.SetToolTip(ckTagColor, resources.GetString("ckTagColor.ToolTip"))
        ckTagColor.UseVisualStyleBackColor = True
        ' 
        ' GroupBox3
        ' 
        resources.ApplyResources(GroupBox3, "GroupBox3")
        GroupBox3.Controls.Add(ckCell)
        GroupBox3.Controls.Add(ckUpCase)
        GroupBox3.Controls.Add(lblColor)
        GroupBox3.Controls.Add(ckReplaceOnce)
        GroupBox3.Controls.Add(ckTagColor)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.TabStop = False
        ToolTip1.SetToolTip(GroupBox3, resources.GetString("GroupBox3.ToolTip"))
        ' 
        ' ckCell
        ' 
        resources.ApplyResources(ckCell, "ckCell")
        ckCell.Name = "ckCell"
        ToolTip1.SetToolTip(ckCell, resources.GetString("ckCell.ToolTip"))
        ckCell.UseVisualStyleBackColor = True
        ' 
        ' ckUpCase
        ' 
        resources.ApplyResources(ckUpCase, "ckUpCase")
        ckUpCase.Name = "ckUpCase"
        ToolTip1.SetToolTip(ckUpCase, resources.GetString("ckUpCase.ToolTip"))
        ckUpCase.UseVisualStyleBackColor = True
        ' 
        ' lblColor
        ' 
        resources.ApplyResources(lblColor, "lblColor")
        lblColor.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(128))
        lblColor.BorderStyle = BorderStyle.FixedSingle
        lblColor.Name = "lblColor"
        ToolTip1.SetToolTip(lblColor, resources.GetString("lblColor.ToolTip"))
        ' 
        ' TabControl1
        ' 
        resources.ApplyResources(TabControl1, "TabControl1")
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        ToolTip1.SetToolTip(TabControl1, resources.GetString("TabControl1.ToolTip"))
        ' 
        ' TabPage1
        ' 
        resources.ApplyResources(TabPage1, "TabPage1")
        TabPage1.Controls.Add(Panel1)
        TabPage1.Name = "TabPage1"
        ToolTip1.SetToolTip(TabPage1, resources.GetString("TabPage1.ToolTip"))
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' Panel1
        ' 
        resources.ApplyResources(Panel1, "Panel1")
        Panel1.Controls.Add(GroupBox1)
        Panel1.Controls.Add(btnOk)
        Panel1.Controls.Add(GroupBox3)
        Panel1.Controls.Add(GroupBox2)
        Panel1.Controls.Add(btnExit)
        Panel1.Name = "Panel1"
        ToolTip1.SetToolTip(Panel1, resources.GetString("Panel1.ToolTip"))
        ' 
        ' MultiReplace_Form
        ' 
        AcceptButton = btnOk
        resources.ApplyResources(Me, "$this")
        AutoScaleMode = AutoScaleMode.Font
        Controls.Add(TabControl1)
        Name = "楞"
        ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(PictureInfo1, ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStrip1.ResumeLayout(False)
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        pnlFont.ResumeLayout(False)
        pnlFont.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

End Class
End Namespace
