<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EmailSplit_Pane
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailSplit_Pane))
        Me.lblStat = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ckText = New System.Windows.Forms.CheckBox()
        Me.ckPic = New System.Windows.Forms.CheckBox()
        Me.ckAttach = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox_Num1 = New VelnoMex.Component.TextBox_Num()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbTitle2 = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lkImportRecver = New System.Windows.Forms.LinkLabel()
        Me.lkImportSender = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.tbTitle1 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lkDelSuccess = New System.Windows.Forms.LinkLabel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.UserGoldPanel1 = New NewMem.UserGoldPanel()
        Me.PictureInfo1 = New VelnoMex.Component.PictureInfo()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStat
        '
        Me.lblStat.AutoSize = True
        Me.lblStat.Location = New System.Drawing.Point(24, 601)
        Me.lblStat.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStat.Name = "lblStat"
        Me.lblStat.Size = New System.Drawing.Size(52, 15)
        Me.lblStat.TabIndex = 32
        Me.lblStat.Text = "状态："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 116)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 15)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "4.收件地址可从"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(23, 86)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(113, 15)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "3.发件地址请从"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 31)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(204, 15)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "1.请先填表，A、B列为必填项"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(23, 625)
        Me.ProgressBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(249, 22)
        Me.ProgressBar1.TabIndex = 31
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ckText)
        Me.GroupBox2.Controls.Add(Me.ckPic)
        Me.GroupBox2.Controls.Add(Me.ckAttach)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 245)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(283, 66)
        Me.GroupBox2.TabIndex = 30
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "附件形式"
        '
        'ckText
        '
        Me.ckText.AutoSize = True
        Me.ckText.Checked = True
        Me.ckText.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckText.Location = New System.Drawing.Point(199, 32)
        Me.ckText.Margin = New System.Windows.Forms.Padding(4)
        Me.ckText.Name = "ckText"
        Me.ckText.Size = New System.Drawing.Size(59, 19)
        Me.ckText.TabIndex = 5
        Me.ckText.Text = "文本"
        Me.ckText.UseVisualStyleBackColor = True
        '
        'ckPic
        '
        Me.ckPic.AutoSize = True
        Me.ckPic.Location = New System.Drawing.Point(115, 32)
        Me.ckPic.Margin = New System.Windows.Forms.Padding(4)
        Me.ckPic.Name = "ckPic"
        Me.ckPic.Size = New System.Drawing.Size(59, 19)
        Me.ckPic.TabIndex = 4
        Me.ckPic.Text = "图片"
        Me.ckPic.UseVisualStyleBackColor = True
        '
        'ckAttach
        '
        Me.ckAttach.AutoSize = True
        Me.ckAttach.Checked = True
        Me.ckAttach.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckAttach.Location = New System.Drawing.Point(28, 32)
        Me.ckAttach.Margin = New System.Windows.Forms.Padding(4)
        Me.ckAttach.Name = "ckAttach"
        Me.ckAttach.Size = New System.Drawing.Size(59, 19)
        Me.ckAttach.TabIndex = 3
        Me.ckAttach.Text = "文件"
        Me.ckAttach.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.TextBox_Num1)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Location = New System.Drawing.Point(5, 320)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox4.Size = New System.Drawing.Size(283, 72)
        Me.GroupBox4.TabIndex = 29
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "选项"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(232, 34)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(22, 15)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "秒"
        '
        'TextBox_Num1
        '
        Me.TextBox_Num1.Location = New System.Drawing.Point(120, 29)
        Me.TextBox_Num1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox_Num1.MaxValue = 65535
        Me.TextBox_Num1.MinValue = 1
        Me.TextBox_Num1.Name = "TextBox_Num1"
        Me.TextBox_Num1.Size = New System.Drawing.Size(104, 26)
        Me.TextBox_Num1.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.TextBox_Num1, "发送间隔建议设置为1-5秒直接，太短容易被屏蔽")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(25, 34)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "发送间隔："
        '
        'tbTitle2
        '
        Me.tbTitle2.Location = New System.Drawing.Point(220, 32)
        Me.tbTitle2.Margin = New System.Windows.Forms.Padding(4)
        Me.tbTitle2.Name = "tbTitle2"
        Me.tbTitle2.Size = New System.Drawing.Size(48, 25)
        Me.tbTitle2.TabIndex = 7
        Me.tbTitle2.Text = "M2"
        Me.ToolTip1.SetToolTip(Me.tbTitle2, "支持多行标题，可自定义为M3、Q5等")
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
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(16, 548)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(115, 38)
        Me.Button1.TabIndex = 28
        Me.Button1.Text = "开始发送"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lkImportRecver)
        Me.GroupBox1.Controls.Add(Me.lkImportSender)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(283, 149)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "使用说明"
        '
        'lkImportRecver
        '
        Me.lkImportRecver.AutoSize = True
        Me.lkImportRecver.Location = New System.Drawing.Point(144, 116)
        Me.lkImportRecver.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkImportRecver.Name = "lkImportRecver"
        Me.lkImportRecver.Size = New System.Drawing.Size(82, 15)
        Me.lkImportRecver.TabIndex = 36
        Me.lkImportRecver.TabStop = True
        Me.lkImportRecver.Text = "收件人导入"
        '
        'lkImportSender
        '
        Me.lkImportSender.AutoSize = True
        Me.lkImportSender.Location = New System.Drawing.Point(144, 86)
        Me.lkImportSender.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkImportSender.Name = "lkImportSender"
        Me.lkImportSender.Size = New System.Drawing.Size(82, 15)
        Me.lkImportSender.TabIndex = 35
        Me.lkImportSender.TabStop = True
        Me.lkImportSender.Text = "发件人导入"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 56)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 15)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "2.G-M列可自定义，可扩展到ZZ列"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.tbTitle2)
        Me.GroupBox3.Controls.Add(Me.tbTitle1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 164)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox3.Size = New System.Drawing.Size(283, 74)
        Me.GroupBox3.TabIndex = 33
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "标题区域"
        '
        'tbTitle1
        '
        Me.tbTitle1.Enabled = False
        Me.tbTitle1.Location = New System.Drawing.Point(133, 32)
        Me.tbTitle1.Margin = New System.Windows.Forms.Padding(4)
        Me.tbTitle1.Name = "tbTitle1"
        Me.tbTitle1.Size = New System.Drawing.Size(48, 25)
        Me.tbTitle1.TabIndex = 6
        Me.tbTitle1.Text = "G2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(189, 38)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 15)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "到"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(25, 38)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(97, 15)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "自定义标题："
        '
        'lkDelSuccess
        '
        Me.lkDelSuccess.AutoSize = True
        Me.lkDelSuccess.Location = New System.Drawing.Point(181, 560)
        Me.lkDelSuccess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkDelSuccess.Name = "lkDelSuccess"
        Me.lkDelSuccess.Size = New System.Drawing.Size(82, 15)
        Me.lkDelSuccess.TabIndex = 35
        Me.lkDelSuccess.TabStop = True
        Me.lkDelSuccess.Text = "筛选未发送"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.UserGoldPanel1)
        Me.GroupBox5.Controls.Add(Me.PictureInfo1)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 403)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(284, 126)
        Me.GroupBox5.TabIndex = 39
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "财富值"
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
        'PictureInfo1
        '
        Me.PictureInfo1.Image = CType(resources.GetObject("PictureInfo1.Image"), System.Drawing.Image)
        Me.PictureInfo1.Location = New System.Drawing.Point(31, 65)
        Me.PictureInfo1.Name = "PictureInfo1"
        Me.PictureInfo1.Size = New System.Drawing.Size(17, 15)
        Me.PictureInfo1.TabIndex = 36
        Me.PictureInfo1.TabStop = False
        '
        'EmailSplit_Pane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.lkDelSuccess)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lblStat)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "EmailSplit_Pane"
        Me.Size = New System.Drawing.Size(301, 677)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.PictureInfo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lblStat As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBox_Num1 As VelnoMex.Component.TextBox_Num
    Friend WithEvents ToolTip1 As ToolTip
    Friend WithEvents Label4 As Label
    Friend WithEvents Button1 As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents tbTitle2 As TextBox
    Friend WithEvents tbTitle1 As TextBox
    Friend WithEvents lkDelSuccess As LinkLabel
    Friend WithEvents lkImportRecver As LinkLabel
    Friend WithEvents lkImportSender As LinkLabel
    Friend WithEvents ckText As CheckBox
    Friend WithEvents ckPic As CheckBox
    Friend WithEvents ckAttach As CheckBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents UserGoldPanel1 As NewMem.UserGoldPanel
    Friend WithEvents PictureInfo1 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label9 As Label
End Class
