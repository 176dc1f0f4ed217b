<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DtbSend_Form
    Inherits Component.MyForm
    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()>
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

    '注意:  以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DtbSend_Form))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextTitle = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureInfo3 = New VelnoMex.Component.PictureInfo
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo
        Me.Textbox_rng1 = New VelnoMex.Component.Textbox_rng
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureInfo4 = New VelnoMex.Component.PictureInfo
        Me.ckbCondition = New System.Windows.Forms.CheckedListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo
        Me.ckbConditionVal = New System.Windows.Forms.CheckedListBox
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.全部选中ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.全部取消ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CtlNum1 = New VelnoMex.Component.CtlNum
        Me.CtlNum2 = New VelnoMex.Component.CtlNum
        Me.CtlNum3 = New VelnoMex.Component.CtlNum
        Me.CtlNum4 = New VelnoMex.Component.CtlNum
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.TextTitle)
        Me.GroupBox1.Location = New System.Drawing.Point(36, 13)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox1.Size = New System.Drawing.Size(478, 75)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "输入标题(选填)"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(109, 109)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 20)
        Me.Label1.TabIndex = 2
        '
        'TextTitle
        '
        Me.TextTitle.Location = New System.Drawing.Point(60, 28)
        Me.TextTitle.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TextTitle.Name = "TextTitle"
        Me.TextTitle.Size = New System.Drawing.Size(362, 27)
        Me.TextTitle.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Red
        Me.Label4.Location = New System.Drawing.Point(171, 539)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(132, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "每月限制发布10次"
        '
        'PictureInfo3
        '
        Me.PictureInfo3.Image = CType(resources.GetObject("PictureInfo3.Image"), System.Drawing.Image)
        Me.PictureInfo3.Location = New System.Drawing.Point(151, 539)
        Me.PictureInfo3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureInfo3.Name = "PictureInfo3"
        Me.PictureInfo3.Size = New System.Drawing.Size(19, 20)
        Me.PictureInfo3.TabIndex = 6
        Me.PictureInfo3.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.PictureInfo1)
        Me.GroupBox2.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox2.Location = New System.Drawing.Point(35, 91)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox2.Size = New System.Drawing.Size(479, 85)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选择区域"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(344, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(129, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "第一行作为字段名"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(326, 32)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(19, 20)
        Me.PictureInfo1.TabIndex = 1
        Me.PictureInfo1.TabStop = False
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.Font = New System.Drawing.Font("宋体", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Textbox_rng1.Location = New System.Drawing.Point(61, 29)
        Me.Textbox_rng1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Textbox_rng1.Prompt = "选择单元格"
        Me.Textbox_rng1.Title = "在Excel中选取"
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Size = New System.Drawing.Size(258, 35)
        Me.Textbox_rng1.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.PictureInfo4)
        Me.GroupBox3.Controls.Add(Me.ckbCondition)
        Me.GroupBox3.Location = New System.Drawing.Point(37, 179)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox3.Size = New System.Drawing.Size(477, 173)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "条件字段"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Green
        Me.Label5.Location = New System.Drawing.Point(71, 146)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(294, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "选择多个条件字段需同时填写正确才可查询"
        '
        'PictureInfo4
        '
        Me.PictureInfo4.Image = CType(resources.GetObject("PictureInfo4.Image"), System.Drawing.Image)
        Me.PictureInfo4.Location = New System.Drawing.Point(53, 147)
        Me.PictureInfo4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureInfo4.Name = "PictureInfo4"
        Me.PictureInfo4.Size = New System.Drawing.Size(19, 20)
        Me.PictureInfo4.TabIndex = 3
        Me.PictureInfo4.TabStop = False
        '
        'ckbCondition
        '
        Me.ckbCondition.CheckOnClick = True
        Me.ckbCondition.FormattingEnabled = True
        Me.ckbCondition.Location = New System.Drawing.Point(54, 28)
        Me.ckbCondition.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbCondition.Name = "ckbCondition"
        Me.ckbCondition.Size = New System.Drawing.Size(367, 114)
        Me.ckbCondition.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(39, 527)
        Me.Button1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(97, 44)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(417, 527)
        Me.Button2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(97, 44)
        Me.Button2.TabIndex = 4
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.PictureInfo2)
        Me.GroupBox4.Controls.Add(Me.ckbConditionVal)
        Me.GroupBox4.Location = New System.Drawing.Point(38, 360)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.GroupBox4.Size = New System.Drawing.Size(476, 150)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "查询结果"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Green
        Me.Label3.Location = New System.Drawing.Point(46, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "查询成功显示的数据"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(19, 241)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(19, 20)
        Me.PictureInfo2.TabIndex = 1
        Me.PictureInfo2.TabStop = False
        '
        'ckbConditionVal
        '
        Me.ckbConditionVal.CheckOnClick = True
        Me.ckbConditionVal.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ckbConditionVal.FormattingEnabled = True
        Me.ckbConditionVal.HorizontalScrollbar = True
        Me.ckbConditionVal.Location = New System.Drawing.Point(52, 24)
        Me.ckbConditionVal.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ckbConditionVal.Name = "ckbConditionVal"
        Me.ckbConditionVal.Size = New System.Drawing.Size(367, 114)
        Me.ckbConditionVal.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全部选中ToolStripMenuItem, Me.全部取消ToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(139, 52)
        '
        '全部选中ToolStripMenuItem
        '
        Me.全部选中ToolStripMenuItem.Name = "全部选中ToolStripMenuItem"
        Me.全部选中ToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.全部选中ToolStripMenuItem.Text = "全部选中"
        '
        '全部取消ToolStripMenuItem
        '
        Me.全部取消ToolStripMenuItem.Name = "全部取消ToolStripMenuItem"
        Me.全部取消ToolStripMenuItem.Size = New System.Drawing.Size(138, 24)
        Me.全部取消ToolStripMenuItem.Text = "全部取消"
        '
        'CtlNum1
        '
        Me.CtlNum1.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum1.Location = New System.Drawing.Point(8, 87)
        Me.CtlNum1.IsOptional = False
        Me.CtlNum1.Name = "CtlNum1"
        Me.CtlNum1.Size = New System.Drawing.Size(25, 27)
        Me.CtlNum1.TabIndex = 8
        Me.CtlNum1.Text = "2"
        '
        'CtlNum2
        '
        Me.CtlNum2.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum2.Location = New System.Drawing.Point(7, 177)
        Me.CtlNum2.IsOptional = False
        Me.CtlNum2.Name = "CtlNum2"
        Me.CtlNum2.Size = New System.Drawing.Size(25, 27)
        Me.CtlNum2.TabIndex = 8
        Me.CtlNum2.Text = "3"
        '
        'CtlNum3
        '
        Me.CtlNum3.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum3.Location = New System.Drawing.Point(8, 13)
        Me.CtlNum3.IsOptional = False
        Me.CtlNum3.Name = "CtlNum3"
        Me.CtlNum3.Size = New System.Drawing.Size(25, 27)
        Me.CtlNum3.TabIndex = 8
        Me.CtlNum3.Text = "1"
        '
        'CtlNum4
        '
        Me.CtlNum4.BackColor = System.Drawing.Color.Transparent
        Me.CtlNum4.Location = New System.Drawing.Point(8, 360)
        Me.CtlNum4.IsOptional = False
        Me.CtlNum4.Name = "CtlNum4"
        Me.CtlNum4.Size = New System.Drawing.Size(25, 27)
        Me.CtlNum4.TabIndex = 8
        Me.CtlNum4.Text = "4"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.Window
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Location = New System.Drawing.Point(534, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(599, 547)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "示例图"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.dataDestribute
        Me.PictureBox1.Location = New System.Drawing.Point(0, 17)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(595, 530)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'DtbSend_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1145, 591)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.CtlNum4)
        Me.Controls.Add(Me.CtlNum2)
        Me.Controls.Add(Me.CtlNum3)
        Me.Controls.Add(Me.CtlNum1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureInfo3)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "DtbSend_Form"
        Me.Text = "数据分发"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureInfo3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureInfo4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextTitle As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Textbox_rng1 As VelnoMex.Component.Textbox_rng
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents ckbCondition As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ckbConditionVal As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents 全部选中ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全部取消ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo3 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo4 As VelnoMex.Component.PictureInfo
    Friend WithEvents CtlNum1 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum2 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum3 As VelnoMex.Component.CtlNum
    Friend WithEvents CtlNum4 As VelnoMex.Component.CtlNum
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
