<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ctl_SoftItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ctl_SoftItem))
        Me.lkBuy = New System.Windows.Forms.LinkLabel()
        Me.LabelGold = New System.Windows.Forms.Label()
        Me.LabelIsInner = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelInfo = New System.Windows.Forms.Label()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.lkInfo = New System.Windows.Forms.LinkLabel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDownload = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lkBuy
        '
        resources.ApplyResources(Me.lkBuy, "lkBuy")
        Me.lkBuy.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lkBuy.Name = "lkBuy"
        Me.lkBuy.TabStop = true
        Me.ToolTip1.SetToolTip(Me.lkBuy, resources.GetString("lkBuy.ToolTip"))
        '
        'LabelGold
        '
        resources.ApplyResources(Me.LabelGold, "LabelGold")
        Me.LabelGold.ForeColor = System.Drawing.Color.OrangeRed
        Me.LabelGold.Name = "LabelGold"
        Me.ToolTip1.SetToolTip(Me.LabelGold, resources.GetString("LabelGold.ToolTip"))
        '
        'LabelIsInner
        '
        resources.ApplyResources(Me.LabelIsInner, "LabelIsInner")
        Me.LabelIsInner.ForeColor = System.Drawing.Color.OrangeRed
        Me.LabelIsInner.Name = "LabelIsInner"
        Me.ToolTip1.SetToolTip(Me.LabelIsInner, resources.GetString("LabelIsInner.ToolTip"))
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = false
        '
        'LabelInfo
        '
        resources.ApplyResources(Me.LabelInfo, "LabelInfo")
        Me.LabelInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer), CType(CType(64,Byte),Integer))
        Me.LabelInfo.Name = "LabelInfo"
        '
        'LabelTitle
        '
        resources.ApplyResources(Me.LabelTitle, "LabelTitle")
        Me.LabelTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34,Byte),Integer), CType(CType(34,Byte),Integer), CType(CType(34,Byte),Integer))
        Me.LabelTitle.Name = "LabelTitle"
        '
        'Button1
        '
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = true
        '
        'lkInfo
        '
        resources.ApplyResources(Me.lkInfo, "lkInfo")
        Me.lkInfo.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lkInfo.Name = "lkInfo"
        Me.lkInfo.TabStop = true
        '
        'lblDownload
        '
        Me.lblDownload.Image = Global.VelnoMex.Component.My.Resources.Img.arrow_down_download_16px
        resources.ApplyResources(Me.lblDownload, "lblDownload")
        Me.lblDownload.Name = "lblDownload"
        Me.ToolTip1.SetToolTip(Me.lblDownload, resources.GetString("lblDownload.ToolTip"))
        '
        'Ctl_SoftItem
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblDownload)
        Me.Controls.Add(Me.lkInfo)
        Me.Controls.Add(Me.lkBuy)
        Me.Controls.Add(Me.LabelGold)
        Me.Controls.Add(Me.LabelIsInner)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelInfo)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.Button1)
        Me.Name = "Ctl_SoftItem"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents lkBuy As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelGold As System.Windows.Forms.Label
    Friend WithEvents LabelIsInner As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelInfo As System.Windows.Forms.Label
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents lkInfo As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblDownload As System.Windows.Forms.Label

End Class
