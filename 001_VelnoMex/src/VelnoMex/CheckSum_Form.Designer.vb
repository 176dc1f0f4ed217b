Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckSum_Form
    Inherits MyForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CheckSum_Form))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo1 = New VelnoMex.PictureInfo()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Textbox_rng1 = New VelnoMex.Textbox_rng()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureInfo2 = New VelnoMex.PictureInfo()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureInfo1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Textbox_rng1)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(21, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(247, 126)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "审定数区域"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(24, 72)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo1.TabIndex = 3
        Me.PictureInfo1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label2.Location = New System.Drawing.Point(44, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 36)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "请按[Ctrl+Z]可以回退待检测" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一步操作，无二步或多步回滚"
        '
        'Textbox_rng1
        '
        Me.Textbox_rng1.Location = New System.Drawing.Point(82, 35)
        Me.Textbox_rng1.myPromp = "点[切换]也可以将待检测表抽取到独立窗口"
        Me.Textbox_rng1.myTitle = "切换[Ctrl+Shift+A]"
        Me.Textbox_rng1.Name = "Textbox_rng1"
        Me.Textbox_rng1.Size = New System.Drawing.Size(144, 21)
        Me.Textbox_rng1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(22, 38)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "单元格区:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(47, 228)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(180, 228)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(76, 30)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "关闭"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(276, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(153, 251)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "调整后的审定数"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = Global.My.Resources.Resource1.GoCheckSumCell20150114
        Me.PictureBox1.Location = New System.Drawing.Point(7, 21)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(138, 224)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.DarkGreen
        Me.Label3.Location = New System.Drawing.Point(65, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(197, 48)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "例如将员工数从空格合并到上一行；" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "将审定数合并到下一行；不处理并非严格" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "符合规则的行。"
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(45, 152)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo2.TabIndex = 5
        Me.PictureInfo2.TabStop = False
        '
        'CheckSum_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(443, 274)
        Me.Controls.Add(Me.PictureInfo2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "调整审定数"
        Me.Text = "分行分列-调整审定数"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Textbox_rng1 As VelnoMex.Textbox_rng
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureInfo1 As VelnoMex.PictureInfo
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureInfo2 As VelnoMex.PictureInfo
End Class
End Namespace
