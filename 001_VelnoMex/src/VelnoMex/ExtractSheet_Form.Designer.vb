Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExtractSheet_Form
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.ckOnlyValue = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ckNumUseKJ = New System.Windows.Forms.CheckBox()
        Me.ckUseFastMode = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rdAreaWs = New System.Windows.Forms.RadioButton()
        Me.rdAreaTarget = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tbEnd = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tbStart = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MyWizard1 = New VelnoMex.MyWizard()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.全选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全不选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.反选ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.ListBox1)
        Me.Panel1.Location = New System.Drawing.Point(15, 44)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(519, 255)
        Me.Panel1.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(395, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "选择目标 Excel文件：（目标工作簿列表，支持拖动Excel文件到框内添加）"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(433, 207)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 30)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "清除列表"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(433, 172)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 30)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "移除所选"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(433, 39)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "添加文件"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.HorizontalScrollbar = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(20, 35)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(396, 208)
        Me.ListBox1.TabIndex = 0
        '
        'ckOnlyValue
        '
        Me.ckOnlyValue.AutoSize = True
        Me.ckOnlyValue.Checked = True
        Me.ckOnlyValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckOnlyValue.Location = New System.Drawing.Point(150, 34)
        Me.ckOnlyValue.Name = "ckOnlyValue"
        Me.ckOnlyValue.Size = New System.Drawing.Size(84, 16)
        Me.ckOnlyValue.TabIndex = 4
        Me.ckOnlyValue.Text = "只粘贴数值"
        Me.ckOnlyValue.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ckNumUseKJ)
        Me.GroupBox4.Controls.Add(Me.ckUseFastMode)
        Me.GroupBox4.Controls.Add(Me.ckOnlyValue)
        Me.GroupBox4.Location = New System.Drawing.Point(37, 125)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(438, 68)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "其它选项："
        '
        'ckNumUseKJ
        '
        Me.ckNumUseKJ.AutoSize = True
        Me.ckNumUseKJ.Location = New System.Drawing.Point(30, 34)
        Me.ckNumUseKJ.Name = "ckNumUseKJ"
        Me.ckNumUseKJ.Size = New System.Drawing.Size(96, 16)
        Me.ckNumUseKJ.TabIndex = 11
        Me.ckNumUseKJ.Text = "数值使用会计"
        Me.ToolTip1.SetToolTip(Me.ckNumUseKJ, "仅用于数值，不用于文本等，数值保留两位小数")
        Me.ckNumUseKJ.UseVisualStyleBackColor = True
        '
        'ckUseFastMode
        '
        Me.ckUseFastMode.AutoSize = True
        Me.ckUseFastMode.Checked = True
        Me.ckUseFastMode.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckUseFastMode.Location = New System.Drawing.Point(257, 34)
        Me.ckUseFastMode.Name = "ckUseFastMode"
        Me.ckUseFastMode.Size = New System.Drawing.Size(168, 16)
        Me.ckUseFastMode.TabIndex = 10
        Me.ckUseFastMode.Text = "使用快速模式(推荐使用)"
        Me.ToolTip1.SetToolTip(Me.ckUseFastMode, "使用超链接模式，不复制粘贴目标工作表内容，只将目标工作表的UsedRange作为超链接地址，不需要工作表被全部打" & _
        "开" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "不勾选使用常规模式，将完成复制粘贴，需要所有被提取数据工作表同时被打开")
        Me.ckUseFastMode.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.GroupBox1)
        Me.Panel3.Controls.Add(Me.GroupBox4)
        Me.Panel3.Location = New System.Drawing.Point(45, 11)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(493, 252)
        Me.Panel3.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(45, 224)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(324, 16)
        Me.Label7.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label4.Location = New System.Drawing.Point(45, 205)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(209, 12)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "*快速模式不支持提取文本区域。"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rdAreaWs)
        Me.GroupBox1.Controls.Add(Me.rdAreaTarget)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.tbEnd)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.tbStart)
        Me.GroupBox1.Location = New System.Drawing.Point(37, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(438, 101)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "提取区域："
        '
        'rdAreaWs
        '
        Me.rdAreaWs.AutoSize = True
        Me.rdAreaWs.Checked = True
        Me.rdAreaWs.Location = New System.Drawing.Point(30, 33)
        Me.rdAreaWs.Name = "rdAreaWs"
        Me.rdAreaWs.Size = New System.Drawing.Size(59, 16)
        Me.rdAreaWs.TabIndex = 5
        Me.rdAreaWs.TabStop = True
        Me.rdAreaWs.Text = "全簿提"
        Me.rdAreaWs.UseVisualStyleBackColor = True
        '
        'rdAreaTarget
        '
        Me.rdAreaTarget.AutoSize = True
        Me.rdAreaTarget.Location = New System.Drawing.Point(30, 64)
        Me.rdAreaTarget.Name = "rdAreaTarget"
        Me.rdAreaTarget.Size = New System.Drawing.Size(83, 16)
        Me.rdAreaTarget.TabIndex = 4
        Me.rdAreaTarget.Text = "区域提取"
        Me.rdAreaTarget.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(257, 66)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 12)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "结束单元格："
        '
        'tbEnd
        '
        Me.tbEnd.Location = New System.Drawing.Point(340, 63)
        Me.tbEnd.Name = "tbEnd"
        Me.tbEnd.Size = New System.Drawing.Size(57, 21)
        Me.tbEnd.TabIndex = 2
        Me.tbEnd.Text = "Aa101"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 12)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "开始单元格："
        '
        'tbStart
        '
        Me.tbStart.Location = New System.Drawing.Point(200, 63)
        Me.tbStart.Name = "tbStart"
        Me.tbStart.Size = New System.Drawing.Size(51, 21)
        Me.tbStart.TabIndex = 0
        Me.tbStart.Text = "A1"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(27, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(361, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "选择需要被提取的工作表表名："
        '
        'ListBox2
        '
        Me.ListBox2.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.HorizontalScrollbar = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(26, 50)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.ListBox2.Size = New System.Drawing.Size(467, 172)
        Me.ListBox2.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.lblStat)
        Me.Panel2.Controls.Add(Me.Button5)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.ListBox2)
        Me.Panel2.Location = New System.Drawing.Point(12, 119)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(523, 250)
        Me.Panel2.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(30, 30)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(353, 12)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "*选择文件中使用频率较多的工作表表名可快速提取所有文件中工作表"
        '
        'Button6
        '
        Me.Button6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button6.Location = New System.Drawing.Point(405, 17)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(88, 29)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "查看SheetList"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.ForeColor = System.Drawing.Color.DarkGreen
        Me.lblStat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStat.Location = New System.Drawing.Point(27, 230)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(41, 12)
        Me.lblStat.TabIndex = 7
        Me.lblStat.Text = "状态："
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(357, 234)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 30)
        Me.Button5.TabIndex = 5
        Me.Button5.Text = "全选"
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(456, 353)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 30)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "反选"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'MyWizard1
        '
        Me.MyWizard1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyWizard1.Location = New System.Drawing.Point(0, 0)
        Me.MyWizard1.Name = "MyWizard1"
        Me.MyWizard1.Size = New System.Drawing.Size(534, 372)
        Me.MyWizard1.TabIndex = 20
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全选ToolStripMenuItem, Me.全不选ToolStripMenuItem, Me.ToolStripSeparator1, Me.反选ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(113, 76)
        '
        '全选ToolStripMenuItem
        '
        Me.全选ToolStripMenuItem.Name = "全选ToolStripMenuItem"
        Me.全选ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.全选ToolStripMenuItem.Text = "全选"
        '
        '全不选ToolStripMenuItem
        '
        Me.全不选ToolStripMenuItem.Name = "全不选ToolStripMenuItem"
        Me.全不选ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.全不选ToolStripMenuItem.Text = "全不选"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(109, 6)
        '
        '反选ToolStripMenuItem
        '
        Me.反选ToolStripMenuItem.Name = "反选ToolStripMenuItem"
        Me.反选ToolStripMenuItem.Size = New System.Drawing.Size(112, 22)
        Me.反选ToolStripMenuItem.Text = "反选"
        '
        'ExtractSheet_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 372)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.MyWizard1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "ExtractSheet_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "按工作表提取"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ckOnlyValue As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tbEnd As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tbStart As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents MyWizard1 As VelnoMex.MyWizard
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblStat As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents ckUseFastMode As System.Windows.Forms.CheckBox
    Friend WithEvents ckNumUseKJ As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 全选ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全不选ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 反选ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rdAreaWs As System.Windows.Forms.RadioButton
    Friend WithEvents rdAreaTarget As System.Windows.Forms.RadioButton
End Class
End Namespace
