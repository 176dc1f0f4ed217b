<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailMulti_Pane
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailMulti_Pane))
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lkImportRecver = New System.Windows.Forms.LinkLabel()
        Me.lkImportSender = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblStat = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lkAttachMul = New System.Windows.Forms.LinkLabel()
        Me.lkAttachOne = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lkDelSuccess = New System.Windows.Forms.LinkLabel()
        Me.UserGoldPanel1 = New NewMem.UserGoldPanel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.TextBox_Num1 = New VelnoMex.Component.TextBox_Num()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.TextBox_Num1)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 239)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(283, 80)
        Me.GroupBox4.TabIndex = 23
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "选项"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(236, 38)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "秒"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 38)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "发送间隔："
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.DarkRed
        Me.Label9.Location = New System.Drawing.Point(55, 63)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(203, 60)
        Me.Label9.TabIndex = 35
        Me.Label9.Text = "使用收费发件地址发送100封邮件需要0.216财富值。（1财富值=1元）"
        Me.ToolTip1.SetToolTip(Me.Label9, "使用收费发件地址发送100封邮件需要0.216财富值。（1财富值=1元）")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lkImportRecver)
        Me.GroupBox1.Controls.Add(Me.lkImportSender)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 8)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(283, 126)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "使用说明"
        '
        'lkImportRecver
        '
        Me.lkImportRecver.AutoSize = True
        Me.lkImportRecver.Location = New System.Drawing.Point(149, 90)
        Me.lkImportRecver.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkImportRecver.Name = "lkImportRecver"
        Me.lkImportRecver.Size = New System.Drawing.Size(82, 15)
        Me.lkImportRecver.TabIndex = 33
        Me.lkImportRecver.TabStop = True
        Me.lkImportRecver.Text = "收件人导入"
        '
        'lkImportSender
        '
        Me.lkImportSender.AutoSize = True
        Me.lkImportSender.Location = New System.Drawing.Point(149, 61)
        Me.lkImportSender.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkImportSender.Name = "lkImportSender"
        Me.lkImportSender.Size = New System.Drawing.Size(82, 15)
        Me.lkImportSender.TabIndex = 32
        Me.lkImportSender.TabStop = True
        Me.lkImportSender.Text = "发件人导入"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(28, 90)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 15)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "3.收件地址可从"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(27, 61)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 15)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "2.发件地址请从"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(25, 31)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 15)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "1.请先填表，A、B列为必填项"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(24, 463)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 38)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "开始发送"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 548)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(249, 22)
        Me.ProgressBar1.TabIndex = 25
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.Location = New System.Drawing.Point(29, 517)
        Me.lblStat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(52, 15)
        Me.lblStat.TabIndex = 26
        Me.lblStat.Text = "状态："
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.lkAttachMul)
        Me.GroupBox2.Controls.Add(Me.lkAttachOne)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 142)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(283, 86)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "附件说明"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(169, 58)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 15)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "或"
        '
        'lkAttachMul
        '
        Me.lkAttachMul.AutoSize = True
        Me.lkAttachMul.Location = New System.Drawing.Point(192, 58)
        Me.lkAttachMul.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkAttachMul.Name = "lkAttachMul"
        Me.lkAttachMul.Size = New System.Drawing.Size(67, 15)
        Me.lkAttachMul.TabIndex = 34
        Me.lkAttachMul.TabStop = True
        Me.lkAttachMul.Text = "批量选择"
        '
        'lkAttachOne
        '
        Me.lkAttachOne.AutoSize = True
        Me.lkAttachOne.Location = New System.Drawing.Point(97, 58)
        Me.lkAttachOne.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkAttachOne.Name = "lkAttachOne"
        Me.lkAttachOne.Size = New System.Drawing.Size(67, 15)
        Me.lkAttachOne.TabIndex = 33
        Me.lkAttachOne.TabStop = True
        Me.lkAttachOne.Text = "单个选择"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(25, 58)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(68, 15)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "2.附件可"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 30)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(122, 15)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "1.附件1-6可放空"
        '
        'lkDelSuccess
        '
        Me.lkDelSuccess.AutoSize = True
        Me.lkDelSuccess.Location = New System.Drawing.Point(179, 475)
        Me.lkDelSuccess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkDelSuccess.Name = "lkDelSuccess"
        Me.lkDelSuccess.Size = New System.Drawing.Size(82, 15)
        Me.lkDelSuccess.TabIndex = 34
        Me.lkDelSuccess.TabStop = True
        Me.lkDelSuccess.Text = "筛选未发送"
        '
        'UserGoldPanel1
        '
        Me.UserGoldPanel1.AutoSize = True
        Me.UserGoldPanel1.Location = New System.Drawing.Point(21, 23)
        Me.UserGoldPanel1.Margin = New System.Windows.Forms.Padding(5)
        Me.UserGoldPanel1.Name = "UserGoldPanel1"
        Me.UserGoldPanel1.Size = New System.Drawing.Size(220, 34)
        Me.UserGoldPanel1.TabIndex = 37
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.UserGoldPanel1)
        Me.GroupBox3.Controls.Add(Me.PictureInfo1)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Location = New System.Drawing.Point(3, 326)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(284, 126)
        Me.GroupBox3.TabIndex = 38
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "财富值"
        '
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(31, 65)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo1.TabIndex = 36
        Me.PictureInfo1.TabStop = False
        '
        'TextBox_Num1
        '
        Me.TextBox_Num1.Location = New System.Drawing.Point(124, 32)
        Me.TextBox_Num1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Num1.MaxValue = 65535
        Me.TextBox_Num1.MinValue = 1
        Me.TextBox_Num1.Name = "TextBox_Num1"
        Me.TextBox_Num1.Size = New System.Drawing.Size(104, 26)
        Me.TextBox_Num1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.TextBox_Num1, "发送间隔建议设置为1-5秒直接，太短容易被屏蔽")
        '
        'EmailMulti_Pane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lkDelSuccess)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.lblStat)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Button1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "EmailMulti_Pane"
        Me.Size = New System.Drawing.Size(297, 602)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_Num1 As VelnoMex.Component.TextBox_Num
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStat As Label
    Friend WithEvents lkImportRecver As LinkLabel
    Friend WithEvents lkImportSender As LinkLabel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents lkAttachMul As LinkLabel
    Friend WithEvents lkAttachOne As LinkLabel
    Friend WithEvents lkDelSuccess As System.Windows.Forms.LinkLabel
    Friend WithEvents Label9 As Label
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents UserGoldPanel1 As NewMem.UserGoldPanel
    Friend WithEvents GroupBox3 As GroupBox
End Class
