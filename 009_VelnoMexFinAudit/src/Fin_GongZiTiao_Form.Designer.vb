<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Fin_GongZiTiao_Form
    Inherits VelnoMex.Component.MyForm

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Fin_GongZiTiao_Form))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.TextBox_Num2 = New VelnoMex.Component.TextBox_Num()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Num3 = New VelnoMex.Component.TextBox_Num()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ckHide = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox_Num1 = New VelnoMex.Component.TextBox_Num()
        Me.ckWrap = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(376, 15)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(421, 418)
        Me.GroupBox3.TabIndex = 43
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "示例"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = My.Resources.FinanceRes.fin_gongzitiao
        Me.PictureBox1.Location = New System.Drawing.Point(7, 19)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(407, 392)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.PictureInfo1)
        Me.GroupBox1.Controls.Add(Me.TextBox_Num2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(348, 113)
        Me.GroupBox1.TabIndex = 24
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "标题行"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(73, 72)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "根据本表直接生成"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(42, 71)
        Me.PictureInfo1.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo1.TabIndex = 7
        Me.PictureInfo1.TabStop = False
        '
        'TextBox_Num2
        '
        Me.TextBox_Num2.Location = New System.Drawing.Point(131, 31)
        Me.TextBox_Num2.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Num2.MaxValue = 65535
        Me.TextBox_Num2.MinValue = 0
        Me.TextBox_Num2.Name = "TextBox_Num2"
        Me.TextBox_Num2.Size = New System.Drawing.Size(115, 26)
        Me.TextBox_Num2.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 36)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(82, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "标题行数："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.ckHide)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.PictureInfo2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.TextBox_Num1)
        Me.GroupBox2.Controls.Add(Me.ckWrap)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 136)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(348, 228)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "选项"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(284, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 15)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "磅"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.TextBox_Num3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Location = New System.Drawing.Point(56, 190)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(280, 36)
        Me.Panel1.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(158, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 15)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "列开始"
        '
        'TextBox_Num3
        '
        Me.TextBox_Num3.Location = New System.Drawing.Point(80, 0)
        Me.TextBox_Num3.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Num3.MaxValue = 100
        Me.TextBox_Num3.MinValue = 1
        Me.TextBox_Num3.Name = "TextBox_Num3"
        Me.TextBox_Num3.Size = New System.Drawing.Size(77, 26)
        Me.TextBox_Num3.TabIndex = 14
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(82, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "换行后从第"
        '
        'ckHide
        '
        Me.ckHide.AutoSize = True
        Me.ckHide.Location = New System.Drawing.Point(38, 127)
        Me.ckHide.Name = "ckHide"
        Me.ckHide.Size = New System.Drawing.Size(104, 19)
        Me.ckHide.TabIndex = 11
        Me.ckHide.Text = "显示隐藏列"
        Me.ckHide.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label4.Location = New System.Drawing.Point(73, 92)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 15)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "便于打印后的剪纸"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(38, 88)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo2.TabIndex = 9
        Me.PictureInfo2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(35, 52)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "每个工资条间距："
        '
        'TextBox_Num1
        '
        Me.TextBox_Num1.Location = New System.Drawing.Point(181, 48)
        Me.TextBox_Num1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Num1.MaxValue = 65535
        Me.TextBox_Num1.MinValue = 0
        Me.TextBox_Num1.Name = "TextBox_Num1"
        Me.TextBox_Num1.Size = New System.Drawing.Size(100, 26)
        Me.TextBox_Num1.TabIndex = 3
        '
        'ckWrap
        '
        Me.ckWrap.AutoSize = True
        Me.ckWrap.Location = New System.Drawing.Point(38, 164)
        Me.ckWrap.Name = "ckWrap"
        Me.ckWrap.Size = New System.Drawing.Size(164, 19)
        Me.ckWrap.TabIndex = 12
        Me.ckWrap.Text = "超过一页宽自动换行"
        Me.ckWrap.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(236, 386)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(116, 41)
        Me.Button2.TabIndex = 23
        Me.Button2.Text = "退出"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(25, 386)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 41)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Fin_GongZiTiao_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(812, 462)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Fin_GongZiTiao_Form"
        Me.Text = "生成工资条"
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents TextBox_Num2 As VelnoMex.Component.TextBox_Num
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Num1 As VelnoMex.Component.TextBox_Num
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox_Num3 As VelnoMex.Component.TextBox_Num
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ckWrap As System.Windows.Forms.CheckBox
    Friend WithEvents ckHide As CheckBox
    Friend WithEvents Label7 As Label
End Class
