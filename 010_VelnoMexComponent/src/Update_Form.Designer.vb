<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Update_Form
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
        Me.label1 = New System.Windows.Forms.Label()
        Me.PnlDownInfo = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LBVerInfo = New System.Windows.Forms.Label()
        Me.PicBox = New System.Windows.Forms.PictureBox()
        Me.LvFiles = New System.Windows.Forms.ListView()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PnlDownInfo.SuspendLayout()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(2, 12)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(119, 12)
        Me.label1.TabIndex = 9
        Me.label1.Text = "正在下载最新版..."
        '
        'PnlDownInfo
        '
        Me.PnlDownInfo.Controls.Add(Me.Button1)
        Me.PnlDownInfo.Controls.Add(Me.label1)
        Me.PnlDownInfo.Controls.Add(Me.ProgressBar1)
        Me.PnlDownInfo.Location = New System.Drawing.Point(190, 235)
        Me.PnlDownInfo.Name = "PnlDownInfo"
        Me.PnlDownInfo.Size = New System.Drawing.Size(337, 73)
        Me.PnlDownInfo.TabIndex = 13
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(278, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(50, 24)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "关闭"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(6, 35)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(268, 23)
        Me.ProgressBar1.TabIndex = 6
        '
        'LBVerInfo
        '
        Me.LBVerInfo.AutoSize = True
        Me.LBVerInfo.Location = New System.Drawing.Point(194, 20)
        Me.LBVerInfo.Name = "LBVerInfo"
        Me.LBVerInfo.Size = New System.Drawing.Size(89, 12)
        Me.LBVerInfo.TabIndex = 9
        Me.LBVerInfo.Text = "服务器端更新包"
        '
        'PicBox
        '
        Me.PicBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PicBox.Image = Global.VelnoMex.Component.My.Resources.Resources.U
        Me.PicBox.Location = New System.Drawing.Point(12, 12)
        Me.PicBox.Name = "PicBox"
        Me.PicBox.Size = New System.Drawing.Size(165, 296)
        Me.PicBox.TabIndex = 8
        Me.PicBox.TabStop = False
        '
        'LvFiles
        '
        Me.LvFiles.FullRowSelect = True
        Me.LvFiles.Location = New System.Drawing.Point(190, 39)
        Me.LvFiles.Name = "LvFiles"
        Me.LvFiles.Size = New System.Drawing.Size(328, 186)
        Me.LvFiles.TabIndex = 10
        Me.LvFiles.UseCompatibleStateImageBehavior = False
        Me.LvFiles.View = System.Windows.Forms.View.Details
        '
        'BackgroundWorker1
        '
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.Location = New System.Drawing.Point(453, 19)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(65, 12)
        Me.LinkLabel1.TabIndex = 14
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "更新说明"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.Location = New System.Drawing.Point(385, 19)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(53, 12)
        Me.LinkLabel2.TabIndex = 15
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "网站导航"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(440, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(11, 12)
        Me.Label2.TabIndex = 16
        Me.Label2.Text = "|"
        '
        'Update_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(532, 319)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LinkLabel2)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.PnlDownInfo)
        Me.Controls.Add(Me.LBVerInfo)
        Me.Controls.Add(Me.PicBox)
        Me.Controls.Add(Me.LvFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Update_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "软件授权再次确认"
        Me.PnlDownInfo.ResumeLayout(False)
        Me.PnlDownInfo.PerformLayout()
        CType(Me.PicBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents label1 As Global.System.Windows.Forms.Label
    Friend WithEvents PnlDownInfo As Global.System.Windows.Forms.Panel
    Friend WithEvents ProgressBar1 As Global.System.Windows.Forms.ProgressBar
    Friend WithEvents LBVerInfo As Global.System.Windows.Forms.Label
    Friend WithEvents PicBox As Global.System.Windows.Forms.PictureBox
    Friend WithEvents LvFiles As Global.System.Windows.Forms.ListView
    Friend WithEvents BackgroundWorker1 As Global.System.ComponentModel.BackgroundWorker
    Friend WithEvents Button1 As Global.System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkLabel2 As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
