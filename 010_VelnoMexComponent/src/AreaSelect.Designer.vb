<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AreaSelect
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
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
        Me.components = New System.ComponentModel.Container()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PContainHeaderTail = New System.Windows.Forms.Panel()
        Me.ckHeadTail = New System.Windows.Forms.CheckBox()
        Me.L1 = New System.Windows.Forms.Label()
        Me.L3 = New System.Windows.Forms.Label()
        Me.b2 = New System.Windows.Forms.NumericUpDown()
        Me.b1 = New System.Windows.Forms.NumericUpDown()
        Me.L2 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbDir1 = New System.Windows.Forms.ComboBox()
        Me.cmbDir2 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbStart = New System.Windows.Forms.TextBox()
        Me.tbEnd = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.rdarea_rows = New System.Windows.Forms.RadioButton()
        Me.rdarea_all = New System.Windows.Forms.RadioButton()
        Me.rdarea_cells = New System.Windows.Forms.RadioButton()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.PContainHeaderTail.SuspendLayout()
        CType(Me.b2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.b1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PContainHeaderTail)
        Me.GroupBox1.Controls.Add(Me.Panel2)
        Me.GroupBox1.Controls.Add(Me.Panel1)
        Me.GroupBox1.Controls.Add(Me.rdarea_rows)
        Me.GroupBox1.Controls.Add(Me.rdarea_all)
        Me.GroupBox1.Controls.Add(Me.rdarea_cells)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(516, 132)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "表格 "
        '
        'PContainHeaderTail
        '
        Me.PContainHeaderTail.Controls.Add(Me.ckHeadTail)
        Me.PContainHeaderTail.Controls.Add(Me.L1)
        Me.PContainHeaderTail.Controls.Add(Me.L3)
        Me.PContainHeaderTail.Controls.Add(Me.b2)
        Me.PContainHeaderTail.Controls.Add(Me.b1)
        Me.PContainHeaderTail.Controls.Add(Me.L2)
        Me.PContainHeaderTail.Location = New System.Drawing.Point(90, 22)
        Me.PContainHeaderTail.Name = "PContainHeaderTail"
        Me.PContainHeaderTail.Size = New System.Drawing.Size(379, 27)
        Me.PContainHeaderTail.TabIndex = 17
        '
        'ckHeadTail
        '
        Me.ckHeadTail.AutoSize = True
        Me.ckHeadTail.Location = New System.Drawing.Point(7, 5)
        Me.ckHeadTail.Name = "ckHeadTail"
        Me.ckHeadTail.Size = New System.Drawing.Size(96, 16)
        Me.ckHeadTail.TabIndex = 10
        Me.ckHeadTail.Text = "去除表头表尾 "
        Me.ToolTip1.SetToolTip(Me.ckHeadTail, "计算时不考虑表头和表尾")
        Me.ckHeadTail.UseVisualStyleBackColor = True
        '
        'L1
        '
        Me.L1.AutoSize = True
        Me.L1.Location = New System.Drawing.Point(99, 6)
        Me.L1.Name = "L1"
        Me.L1.Size = New System.Drawing.Size(41, 12)
        Me.L1.TabIndex = 9
        Me.L1.Text = "表头前"
        '
        'L3
        '
        Me.L3.AutoSize = True
        Me.L3.Location = New System.Drawing.Point(289, 6)
        Me.L3.Name = "L3"
        Me.L3.Size = New System.Drawing.Size(17, 12)
        Me.L3.TabIndex = 8
        Me.L3.Text = "行"
        '
        'b2
        '
        Me.b2.Location = New System.Drawing.Point(243, 3)
        Me.b2.Name = "b2"
        Me.b2.Size = New System.Drawing.Size(44, 21)
        Me.b2.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.b2, "表尾后行数")
        '
        'b1
        '
        Me.b1.Location = New System.Drawing.Point(141, 3)
        Me.b1.Name = "b1"
        Me.b1.Size = New System.Drawing.Size(44, 21)
        Me.b1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.b1, "表头前行数")
        '
        'L2
        '
        Me.L2.AutoSize = True
        Me.L2.Location = New System.Drawing.Point(187, 6)
        Me.L2.Name = "L2"
        Me.L2.Size = New System.Drawing.Size(53, 12)
        Me.L2.TabIndex = 3
        Me.L2.Text = "表尾后至"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label9)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Controls.Add(Me.cmbDir1)
        Me.Panel2.Controls.Add(Me.cmbDir2)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.NumericUpDown1)
        Me.Panel2.Controls.Add(Me.NumericUpDown2)
        Me.Panel2.Location = New System.Drawing.Point(90, 91)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(379, 30)
        Me.Panel2.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 12)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "开始行批次"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(196, 7)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 12)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "终行"
        '
        'cmbDir1
        '
        Me.cmbDir1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDir1.FormattingEnabled = True
        Me.cmbDir1.Items.AddRange(New Object() {"正逆批次", "倒逆批次"})
        Me.cmbDir1.Location = New System.Drawing.Point(71, 3)
        Me.cmbDir1.Name = "cmbDir1"
        Me.cmbDir1.Size = New System.Drawing.Size(62, 20)
        Me.cmbDir1.TabIndex = 14
        '
        'cmbDir2
        '
        Me.cmbDir2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDir2.FormattingEnabled = True
        Me.cmbDir2.Items.AddRange(New Object() {"正逆批次", "倒逆批次"})
        Me.cmbDir2.Location = New System.Drawing.Point(231, 3)
        Me.cmbDir2.Name = "cmbDir2"
        Me.cmbDir2.Size = New System.Drawing.Size(62, 20)
        Me.cmbDir2.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(355, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(17, 12)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "行"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(134, 3)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(57, 21)
        Me.NumericUpDown1.TabIndex = 11
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(294, 3)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(57, 21)
        Me.NumericUpDown2.TabIndex = 12
        Me.NumericUpDown2.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.tbStart)
        Me.Panel1.Controls.Add(Me.tbEnd)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(90, 58)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(298, 30)
        Me.Panel1.TabIndex = 15
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "起始单元格 ④"
        '
        'tbStart
        '
        Me.tbStart.Location = New System.Drawing.Point(82, 2)
        Me.tbStart.Name = "tbStart"
        Me.tbStart.Size = New System.Drawing.Size(50, 21)
        Me.tbStart.TabIndex = 0
        Me.tbStart.Text = "L-QT-C30"
        '
        'tbEnd
        '
        Me.tbEnd.Location = New System.Drawing.Point(216, 2)
        Me.tbEnd.Name = "tbEnd"
        Me.tbEnd.Size = New System.Drawing.Size(52, 21)
        Me.tbEnd.TabIndex = 2
        Me.tbEnd.Text = "AG-MX-B30"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(137, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "终止单元格 ⑤"
        '
        'rdarea_rows
        '
        Me.rdarea_rows.AutoSize = True
        Me.rdarea_rows.Location = New System.Drawing.Point(25, 96)
        Me.rdarea_rows.Name = "rdarea_rows"
        Me.rdarea_rows.Size = New System.Drawing.Size(59, 16)
        Me.rdarea_rows.TabIndex = 6
        Me.rdarea_rows.Text = "整行 ③"
        Me.rdarea_rows.UseVisualStyleBackColor = True
        '
        'rdarea_all
        '
        Me.rdarea_all.AutoSize = True
        Me.rdarea_all.Checked = True
        Me.rdarea_all.Location = New System.Drawing.Point(25, 27)
        Me.rdarea_all.Name = "rdarea_all"
        Me.rdarea_all.Size = New System.Drawing.Size(71, 16)
        Me.rdarea_all.TabIndex = 5
        Me.rdarea_all.TabStop = True
        Me.rdarea_all.Text = "整个表格"
        Me.rdarea_all.UseVisualStyleBackColor = True
        '
        'rdarea_cells
        '
        Me.rdarea_cells.AutoSize = True
        Me.rdarea_cells.Location = New System.Drawing.Point(25, 61)
        Me.rdarea_cells.Name = "rdarea_cells"
        Me.rdarea_cells.Size = New System.Drawing.Size(59, 16)
        Me.rdarea_cells.TabIndex = 4
        Me.rdarea_cells.Text = "整行 ③"
        Me.rdarea_cells.UseVisualStyleBackColor = True
        '
        'AreaSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "AreaSelect"
        Me.Size = New System.Drawing.Size(516, 132)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PContainHeaderTail.ResumeLayout(False)
        Me.PContainHeaderTail.PerformLayout()
        CType(Me.b2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.b1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmbDir1 As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents cmbDir2 As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents rdarea_rows As RadioButton
    Friend WithEvents rdarea_all As RadioButton
    Friend WithEvents rdarea_cells As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents tbEnd As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents tbStart As TextBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents PContainHeaderTail As Panel
    Friend WithEvents L2 As Label
    Friend WithEvents L3 As Label
    Friend WithEvents b2 As NumericUpDown
    Friend WithEvents b1 As NumericUpDown
    Friend WithEvents L1 As Label
    Friend WithEvents ckHeadTail As CheckBox
    Friend WithEvents ToolTip1 As ToolTip
End Class
