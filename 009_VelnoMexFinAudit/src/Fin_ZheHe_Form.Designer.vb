<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fin_ZheHe_Form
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fin_ZheHe_Form))
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.GroupBoxH = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox_Num2 = New VelnoMex.Component.TextBox_Num()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBoxN = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Num1 = New VelnoMex.Component.TextBox_Num()
        Me.TextBoxUnit = New System.Windows.Forms.TextBox()
        Me.CheckBoxUnit = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rdQian = New System.Windows.Forms.RadioButton()
        Me.rdWan = New System.Windows.Forms.RadioButton()
        Me.ckValue = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.GroupBoxH.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxN.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.Location = New System.Drawing.Point(48, 332)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(127, 15)
        Me.LinkLabel1.TabIndex = 53
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "点击转为高级选项"
        Me.LinkLabel1.Visible = False
        '
        'GroupBoxH
        '
        Me.GroupBoxH.Controls.Add(Me.Label5)
        Me.GroupBoxH.Controls.Add(Me.PictureInfo1)
        Me.GroupBoxH.Controls.Add(Me.TextBox2)
        Me.GroupBoxH.Controls.Add(Me.CheckBox3)
        Me.GroupBoxH.Controls.Add(Me.RadioButton3)
        Me.GroupBoxH.Controls.Add(Me.Label4)
        Me.GroupBoxH.Controls.Add(Me.TextBox1)
        Me.GroupBoxH.Controls.Add(Me.CheckBox1)
        Me.GroupBoxH.Controls.Add(Me.Label2)
        Me.GroupBoxH.Controls.Add(Me.TextBox_Num2)
        Me.GroupBoxH.Location = New System.Drawing.Point(334, 3)
        Me.GroupBoxH.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxH.Name = "GroupBoxH"
        Me.GroupBoxH.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBoxH.Size = New System.Drawing.Size(421, 224)
        Me.GroupBoxH.TabIndex = 52
        Me.GroupBoxH.TabStop = False
        Me.GroupBoxH.Text = "高级选项"
        Me.GroupBoxH.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label5.Location = New System.Drawing.Point(61, 182)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(187, 15)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "高级选项将改变单元格数值"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(37, 180)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo1.TabIndex = 48
        Me.PictureInfo1.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(172, 32)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(129, 25)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = "0.01"
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Checked = True
        Me.CheckBox3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox3.Enabled = False
        Me.CheckBox3.Location = New System.Drawing.Point(36, 94)
        Me.CheckBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(59, 19)
        Me.CheckBox3.TabIndex = 47
        Me.CheckBox3.Text = "保留"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(36, 36)
        Me.RadioButton3.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(126, 19)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "自定义： 乘以"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(37, 60)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(327, 15)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "________________________________________"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(152, 135)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(132, 25)
        Me.TextBox1.TabIndex = 10
        Me.TextBox1.Text = "万元"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(35, 139)
        Me.CheckBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(104, 19)
        Me.CheckBox1.TabIndex = 9
        Me.CheckBox1.Text = "附上单位："
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(213, 95)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 15)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "位小数"
        '
        'TextBox_Num2
        '
        Me.TextBox_Num2.Location = New System.Drawing.Point(105, 90)
        Me.TextBox_Num2.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Num2.MaxValue = 65535
        Me.TextBox_Num2.MinValue = 0
        Me.TextBox_Num2.Name = "TextBox_Num2"
        Me.TextBox_Num2.Size = New System.Drawing.Size(103, 26)
        Me.TextBox_Num2.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(452, 15)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(247, 381)
        Me.GroupBox3.TabIndex = 49
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "示例"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.FinanceRes.fin_ZheHe
        Me.PictureBox1.Location = New System.Drawing.Point(8, 22)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Padding = New System.Windows.Forms.Padding(0, 38, 0, 0)
        Me.PictureBox1.Size = New System.Drawing.Size(231, 351)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(277, 358)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(107, 39)
        Me.Button2.TabIndex = 47
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBoxN
        '
        Me.GroupBoxN.Controls.Add(Me.Label7)
        Me.GroupBoxN.Controls.Add(Me.GroupBoxH)
        Me.GroupBoxN.Controls.Add(Me.Label6)
        Me.GroupBoxN.Controls.Add(Me.TextBox_Num1)
        Me.GroupBoxN.Controls.Add(Me.TextBoxUnit)
        Me.GroupBoxN.Controls.Add(Me.CheckBoxUnit)
        Me.GroupBoxN.Controls.Add(Me.Label3)
        Me.GroupBoxN.Controls.Add(Me.rdQian)
        Me.GroupBoxN.Controls.Add(Me.rdWan)
        Me.GroupBoxN.Controls.Add(Me.ckValue)
        Me.GroupBoxN.Controls.Add(Me.Label1)
        Me.GroupBoxN.Controls.Add(Me.PictureInfo2)
        Me.GroupBoxN.Location = New System.Drawing.Point(16, 98)
        Me.GroupBoxN.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBoxN.Name = "GroupBoxN"
        Me.GroupBoxN.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBoxN.Size = New System.Drawing.Size(421, 224)
        Me.GroupBoxN.TabIndex = 48
        Me.GroupBoxN.TabStop = False
        Me.GroupBoxN.Text = "选项"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(34, 185)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 15)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "保留"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(191, 183)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 15)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "位小数"
        '
        'TextBox_Num1
        '
        Me.TextBox_Num1.Location = New System.Drawing.Point(79, 176)
        Me.TextBox_Num1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Num1.MaxValue = 9
        Me.TextBox_Num1.MinValue = 0
        Me.TextBox_Num1.Name = "TextBox_Num1"
        Me.TextBox_Num1.Size = New System.Drawing.Size(103, 26)
        Me.TextBox_Num1.TabIndex = 50
        '
        'TextBoxUnit
        '
        Me.TextBoxUnit.Location = New System.Drawing.Point(160, 139)
        Me.TextBoxUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.TextBoxUnit.Name = "TextBoxUnit"
        Me.TextBoxUnit.Size = New System.Drawing.Size(147, 25)
        Me.TextBoxUnit.TabIndex = 49
        Me.TextBoxUnit.Text = "万元"
        '
        'CheckBoxUnit
        '
        Me.CheckBoxUnit.AutoSize = True
        Me.CheckBoxUnit.Location = New System.Drawing.Point(37, 142)
        Me.CheckBoxUnit.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxUnit.Name = "CheckBoxUnit"
        Me.CheckBoxUnit.Size = New System.Drawing.Size(104, 19)
        Me.CheckBoxUnit.TabIndex = 48
        Me.CheckBoxUnit.Text = "附上单位："
        Me.CheckBoxUnit.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(33, 64)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(327, 15)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "________________________________________"
        '
        'rdQian
        '
        Me.rdQian.AutoSize = True
        Me.rdQian.Location = New System.Drawing.Point(197, 38)
        Me.rdQian.Margin = New System.Windows.Forms.Padding(4)
        Me.rdQian.Name = "rdQian"
        Me.rdQian.Size = New System.Drawing.Size(103, 19)
        Me.rdQian.TabIndex = 1
        Me.rdQian.Text = "折合为千元"
        Me.rdQian.UseVisualStyleBackColor = True
        '
        'rdWan
        '
        Me.rdWan.AutoSize = True
        Me.rdWan.Checked = True
        Me.rdWan.Location = New System.Drawing.Point(37, 38)
        Me.rdWan.Margin = New System.Windows.Forms.Padding(4)
        Me.rdWan.Name = "rdWan"
        Me.rdWan.Size = New System.Drawing.Size(103, 19)
        Me.rdWan.TabIndex = 0
        Me.rdWan.TabStop = True
        Me.rdWan.Text = "折合为万元"
        Me.rdWan.UseVisualStyleBackColor = True
        '
        'ckValue
        '
        Me.ckValue.AutoSize = True
        Me.ckValue.Checked = True
        Me.ckValue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckValue.Location = New System.Drawing.Point(36, 98)
        Me.ckValue.Margin = New System.Windows.Forms.Padding(4)
        Me.ckValue.Name = "ckValue"
        Me.ckValue.Size = New System.Drawing.Size(89, 19)
        Me.ckValue.TabIndex = 12
        Me.ckValue.Text = "改变数值"
        Me.ckValue.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label1.Location = New System.Drawing.Point(184, 99)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(142, 15)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "不选，则只改变格式"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(160, 96)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo2.TabIndex = 45
        Me.PictureInfo2.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(39, 358)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 39)
        Me.Button1.TabIndex = 46
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton6)
        Me.GroupBox1.Controls.Add(Me.RadioButton5)
        Me.GroupBox1.Controls.Add(Me.RadioButton4)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(421, 78)
        Me.GroupBox1.TabIndex = 45
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "范围"
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(244, 34)
        Me.RadioButton6.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(103, 19)
        Me.RadioButton6.TabIndex = 3
        Me.RadioButton6.Text = "当前工作簿"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(131, 34)
        Me.RadioButton5.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(73, 19)
        Me.RadioButton5.TabIndex = 2
        Me.RadioButton5.Text = "当前表"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Checked = True
        Me.RadioButton4.Location = New System.Drawing.Point(36, 34)
        Me.RadioButton4.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(58, 19)
        Me.RadioButton4.TabIndex = 1
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "选区"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'Fin_ZheHe_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(713, 416)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.GroupBoxN)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Fin_ZheHe_Form"
        Me.Text = "金额折合"
        Me.GroupBoxH.ResumeLayout(False)
        Me.GroupBoxH.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxN.ResumeLayout(False)
        Me.GroupBoxN.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBoxN As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdQian As System.Windows.Forms.RadioButton
    Friend WithEvents rdWan As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxH As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Num2 As VelnoMex.Component.TextBox_Num
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ckValue As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxUnit As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxUnit As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox_Num1 As VelnoMex.Component.TextBox_Num
    Friend WithEvents Label7 As Label
End Class
