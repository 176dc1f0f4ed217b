<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VATInvoiceForm
    Inherits System.Windows.Forms.Form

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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VATInvoiceForm))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.BtnCancel = New System.Windows.Forms.Button()
        Me.BtnOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ImageSelectCtl1 = New VelnoMex.Component.ImageSelect()
        Me.BtnPasteImg = New System.Windows.Forms.Button()
        Me.BtnSelectImg = New System.Windows.Forms.Button()
        Me.PictureInfo2 = New VelnoMex.Component.PictureInfo()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.UserLoginPanel1 = New NewMem.UserLoginPanel()
        Me.UserGoldPanel1 = New NewMem.UserGoldPanel()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 438)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 19, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(659, 26)
        Me.StatusStrip1.TabIndex = 47
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(639, 20)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "状态："
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(107, 21)
        Me.ToolStripProgressBar1.Step = 1
        Me.ToolStripProgressBar1.Visible = False
        '
        'BtnCancel
        '
        Me.BtnCancel.Location = New System.Drawing.Point(447, 381)
        Me.BtnCancel.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnCancel.Name = "BtnCancel"
        Me.BtnCancel.Size = New System.Drawing.Size(107, 40)
        Me.BtnCancel.TabIndex = 45
        Me.BtnCancel.Text = "退出"
        Me.BtnCancel.UseVisualStyleBackColor = True
        '
        'BtnOK
        '
        Me.BtnOK.Location = New System.Drawing.Point(72, 382)
        Me.BtnOK.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnOK.Name = "BtnOK"
        Me.BtnOK.Size = New System.Drawing.Size(107, 40)
        Me.BtnOK.TabIndex = 44
        Me.BtnOK.Text = "开始"
        Me.BtnOK.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ImageSelectCtl1)
        Me.GroupBox1.Controls.Add(Me.BtnPasteImg)
        Me.GroupBox1.Controls.Add(Me.BtnSelectImg)
        Me.GroupBox1.Controls.Add(Me.PictureInfo2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 64)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox1.Size = New System.Drawing.Size(597, 208)
        Me.GroupBox1.TabIndex = 43
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "图片"
        '
        'ImageSelectCtl1
        '
        Me.ImageSelectCtl1.BackColor = System.Drawing.Color.White
        Me.ImageSelectCtl1.Location = New System.Drawing.Point(40, 25)
        Me.ImageSelectCtl1.Margin = New System.Windows.Forms.Padding(5)
        Me.ImageSelectCtl1.Name = "ImageSelectCtl1"
        Me.ImageSelectCtl1.Size = New System.Drawing.Size(464, 130)
        Me.ImageSelectCtl1.TabIndex = 8
        '
        'BtnPasteImg
        '
        Me.BtnPasteImg.Image = My.Resources.Resources.clipboard_paste_image_16px
        Me.BtnPasteImg.Location = New System.Drawing.Point(512, 100)
        Me.BtnPasteImg.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnPasteImg.Name = "BtnPasteImg"
        Me.BtnPasteImg.Size = New System.Drawing.Size(80, 30)
        Me.BtnPasteImg.TabIndex = 7
        Me.BtnPasteImg.Text = "粘贴"
        Me.BtnPasteImg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnPasteImg.UseVisualStyleBackColor = True
        '
        'BtnSelectImg
        '
        Me.BtnSelectImg.Image = My.Resources.Resources.image_add_16px
        Me.BtnSelectImg.Location = New System.Drawing.Point(512, 42)
        Me.BtnSelectImg.Margin = New System.Windows.Forms.Padding(4)
        Me.BtnSelectImg.Name = "BtnSelectImg"
        Me.BtnSelectImg.Size = New System.Drawing.Size(80, 30)
        Me.BtnSelectImg.TabIndex = 6
        Me.BtnSelectImg.Text = "选择"
        Me.BtnSelectImg.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSelectImg.UseVisualStyleBackColor = True
        '
        'PictureInfo2
        '
        Me.PictureInfo2.Image = CType(resources.GetObject("PictureInfo2.Image"), System.Drawing.Image)
        Me.PictureInfo2.Location = New System.Drawing.Point(39, 171)
        Me.PictureInfo2.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureInfo2.Name = "PictureInfo2"
        Me.PictureInfo2.Size = New System.Drawing.Size(23, 19)
        Me.PictureInfo2.TabIndex = 4
        Me.PictureInfo2.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.DarkRed
        Me.Label4.Location = New System.Drawing.Point(67, 172)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(430, 15)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "本功能使用杭州安那其API。识别需要财富值。（1财富值=1元）"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.RadioButton2)
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Location = New System.Drawing.Point(32, 282)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4)
        Me.GroupBox2.Size = New System.Drawing.Size(597, 91)
        Me.GroupBox2.TabIndex = 46
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "识别类型"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.DarkRed
        Me.Label2.Location = New System.Drawing.Point(59, 65)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(114, 15)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "每张0.06财富值"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(439, 65)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(114, 15)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "每张0.06财富值"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Checked = True
        Me.RadioButton2.Location = New System.Drawing.Point(39, 35)
        Me.RadioButton2.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(223, 19)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "增值税普票、专票、电子发票"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(416, 35)
        Me.RadioButton1.Margin = New System.Windows.Forms.Padding(4)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(103, 19)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.Text = "增值税卷票"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'UserLoginPanel1
        '
        Me.UserLoginPanel1.AutoSize = True
        Me.UserLoginPanel1.Location = New System.Drawing.Point(32, 10)
        Me.UserLoginPanel1.Margin = New System.Windows.Forms.Padding(5)
        Me.UserLoginPanel1.Name = "UserLoginPanel1"
        Me.UserLoginPanel1.Size = New System.Drawing.Size(336, 44)
        Me.UserLoginPanel1.TabIndex = 48
        '
        'UserGoldPanel1
        '
        Me.UserGoldPanel1.AutoSize = True
        Me.UserGoldPanel1.Location = New System.Drawing.Point(387, 16)
        Me.UserGoldPanel1.Margin = New System.Windows.Forms.Padding(5)
        Me.UserGoldPanel1.Name = "UserGoldPanel1"
        Me.UserGoldPanel1.Size = New System.Drawing.Size(258, 34)
        Me.UserGoldPanel1.TabIndex = 49
        '
        'BackgroundWorker1
        '
        Me.BackgroundWorker1.WorkerReportsProgress = True
        '
        'VATInvoiceForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 464)
        Me.Controls.Add(Me.UserLoginPanel1)
        Me.Controls.Add(Me.UserGoldPanel1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.BtnCancel)
        Me.Controls.Add(Me.BtnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VATInvoiceForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "增值税发票识别"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureInfo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As ToolStripProgressBar
    Friend WithEvents BtnCancel As Button
    Friend WithEvents BtnOK As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ImageSelectCtl1 As VelnoMex.Component.ImageSelect
    Friend WithEvents BtnPasteImg As Button
    Friend WithEvents BtnSelectImg As Button
    Friend WithEvents PictureInfo2 As VelnoMex.Component.PictureInfo
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents UserLoginPanel1 As NewMem.UserLoginPanel
    Friend WithEvents UserGoldPanel1 As NewMem.UserGoldPanel
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ToolTip1 As ToolTip
End Class
