Namespace VelnoMex
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AI_Pane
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
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.lkHelp = New System.Windows.Forms.LinkLabel()
        Me.lkDeepSeek = New System.Windows.Forms.LinkLabel()
        Me.lkLke = New System.Windows.Forms.LinkLabel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.lkHelp)
        Me.PanelTop.Controls.Add(Me.lkDeepSeek)
        Me.PanelTop.Controls.Add(Me.lkLke)
        Me.PanelTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelTop.Location = New System.Drawing.Point(0, 0)
        Me.PanelTop.Name = "PanelTop"
        Me.PanelTop.Size = New System.Drawing.Size(409, 30)
        Me.PanelTop.TabIndex = 0
        '
        'lkHelp
        '
        Me.lkHelp.ActiveLinkColor = System.Drawing.Color.Orange
        Me.lkHelp.AutoSize = True
        Me.lkHelp.BackColor = System.Drawing.Color.AliceBlue
        Me.lkHelp.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lkHelp.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lkHelp.Location = New System.Drawing.Point(174, 3)
        Me.lkHelp.Name = "lkHelp"
        Me.lkHelp.Padding = New System.Windows.Forms.Padding(3)
        Me.lkHelp.Size = New System.Drawing.Size(43, 21)
        Me.lkHelp.TabIndex = 15
        Me.lkHelp.TabStop = True
        Me.lkHelp.Text = "使用帮助"
        '
        'lkDeepSeek
        '
        Me.lkDeepSeek.ActiveLinkColor = System.Drawing.Color.Orange
        Me.lkDeepSeek.AutoSize = True
        Me.lkDeepSeek.BackColor = System.Drawing.Color.AliceBlue
        Me.lkDeepSeek.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lkDeepSeek.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lkDeepSeek.Location = New System.Drawing.Point(69, 3)
        Me.lkDeepSeek.Name = "lkDeepSeek"
        Me.lkDeepSeek.Padding = New System.Windows.Forms.Padding(3)
        Me.lkDeepSeek.Size = New System.Drawing.Size(93, 21)
        Me.lkDeepSeek.TabIndex = 14
        Me.lkDeepSeek.TabStop = True
        Me.lkDeepSeek.Text = "DeepSeek助手"
        Me.ToolTip1.SetToolTip(Me.lkDeepSeek, "更新至DeepSeek-R1-0528-Qwen3-8B-UD-Q2_K_XL" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'lkLke
        '
        Me.lkLke.ActiveLinkColor = System.Drawing.Color.Orange
        Me.lkLke.AutoSize = True
        Me.lkLke.BackColor = System.Drawing.Color.AliceBlue
        Me.lkLke.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.lkLke.LinkColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lkLke.Location = New System.Drawing.Point(12, 3)
        Me.lkLke.Name = "lkLke"
        Me.lkLke.Padding = New System.Windows.Forms.Padding(3)
        Me.lkLke.Size = New System.Drawing.Size(45, 21)
        Me.lkLke.TabIndex = 11
        Me.lkLke.TabStop = True
        Me.lkLke.Text = "老K客"
        Me.ToolTip1.SetToolTip(Me.lkLke, "模型预设" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'PanelMain
        '
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Location = New System.Drawing.Point(0, 30)
        Me.PanelMain.Name = "PanelMain"
        Me.PanelMain.Size = New System.Drawing.Size(409, 514)
        Me.PanelMain.TabIndex = 1
        '
        'AI_Pane
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "AI_Pane"
        Me.Size = New System.Drawing.Size(409, 544)
        Me.PanelTop.ResumeLayout(False)
        Me.PanelTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PanelTop As Panel
    Friend WithEvents lkLke As LinkLabel
    Friend WithEvents PanelMain As Panel
    Friend WithEvents lkDeepSeek As LinkLabel
    Friend WithEvents lkHelp As LinkLabel
    Friend WithEvents ToolTip1 As ToolTip
End Class
End Namespace
