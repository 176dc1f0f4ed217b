<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Report_Form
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
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.lkDetail = New System.Windows.Forms.LinkLabel()
        Me.fPanelInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDescript = New System.Windows.Forms.Label()
        Me.lblError = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBoxIcon = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbtnReport = New VelnoMex.Component.ImageButton()
        Me.fPanelInfo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(431, 126)
        Me.ButtonOK.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(104, 35)
        Me.ButtonOK.TabIndex = 11
        Me.ButtonOK.Text = "确定"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'lkDetail
        '
        Me.lkDetail.AutoSize = True
        Me.lkDetail.Location = New System.Drawing.Point(70, 138)
        Me.lkDetail.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lkDetail.Name = "lkDetail"
        Me.lkDetail.Size = New System.Drawing.Size(37, 15)
        Me.lkDetail.TabIndex = 12
        Me.lkDetail.TabStop = True
        Me.lkDetail.Text = "详情"
        '
        'fPanelInfo
        '
        Me.fPanelInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fPanelInfo.Controls.Add(Me.lblDescript)
        Me.fPanelInfo.Controls.Add(Me.lblError)
        Me.fPanelInfo.Font = New System.Drawing.Font("微软雅黑", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.fPanelInfo.Location = New System.Drawing.Point(75, 29)
        Me.fPanelInfo.Margin = New System.Windows.Forms.Padding(4)
        Me.fPanelInfo.Name = "fPanelInfo"
        Me.fPanelInfo.Padding = New System.Windows.Forms.Padding(1, 8, 1, 1)
        Me.fPanelInfo.Size = New System.Drawing.Size(471, 82)
        Me.fPanelInfo.TabIndex = 13
        '
        'lblDescript
        '
        Me.lblDescript.AutoSize = True
        Me.lblDescript.Location = New System.Drawing.Point(5, 8)
        Me.lblDescript.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDescript.Name = "lblDescript"
        Me.lblDescript.Size = New System.Drawing.Size(44, 18)
        Me.lblDescript.TabIndex = 0
        Me.lblDescript.Text = "这是标题"
        '
        'lblError
        '
        Me.lblError.AutoSize = True
        Me.lblError.ForeColor = System.Drawing.Color.DarkRed
        Me.lblError.Location = New System.Drawing.Point(57, 8)
        Me.lblError.Margin = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.lblError.Name = "lblError"
        Me.lblError.Size = New System.Drawing.Size(71, 18)
        Me.lblError.TabIndex = 2
        Me.lblError.Text = "检查到错误"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.fPanelInfo)
        Me.Panel1.Controls.Add(Me.PictureBoxIcon)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(562, 115)
        Me.Panel1.TabIndex = 14
        '
        'PictureBoxIcon
        '
        Me.PictureBoxIcon.Image = Global.VelnoMex.Component.My.Resources.Resources.info
        Me.PictureBoxIcon.Location = New System.Drawing.Point(28, 26)
        Me.PictureBoxIcon.Margin = New System.Windows.Forms.Padding(4)
        Me.PictureBoxIcon.Name = "PictureBoxIcon"
        Me.PictureBoxIcon.Size = New System.Drawing.Size(43, 40)
        Me.PictureBoxIcon.TabIndex = 9
        Me.PictureBoxIcon.TabStop = False
        '
        'lbtnReport
        '
        Me.lbtnReport.BackColor = System.Drawing.Color.Transparent
        Me.lbtnReport.BackGroundImage_Hover = Nothing
        Me.lbtnReport.BackGroundImage_Noraml = Global.VelnoMex.Component.My.Resources.Resources.不再需要
        Me.lbtnReport.BackGroundImage_Pressed = Nothing
        Me.lbtnReport.Image = Global.VelnoMex.Component.My.Resources.Resources.不再需要
        Me.lbtnReport.Location = New System.Drawing.Point(30, 133)
        Me.lbtnReport.Name = "lbtnReport"
        Me.lbtnReport.Size = New System.Drawing.Size(24, 24)
        Me.lbtnReport.TabIndex = 16
        Me.lbtnReport.Tag = "默认弹出"
        Me.ToolTip1.SetToolTip(Me.lbtnReport, "标记后该提示信息后可以在设置-勿扰模式中恢复")
        '
        'Report_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(562, 174)
        Me.Controls.Add(Me.lbtnReport)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lkDetail)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Report_Form"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "提示"
        Me.TopMost = True
        Me.fPanelInfo.ResumeLayout(False)
        Me.fPanelInfo.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBoxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents lkDetail As System.Windows.Forms.LinkLabel
    Friend WithEvents fPanelInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDescript As Label
    Friend WithEvents lblError As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lbtnReport As VelnoMex.Component.ImageButton
    Friend WithEvents ToolTip1 As ToolTip
End Class
