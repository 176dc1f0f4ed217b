<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpButton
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
        Me.helpMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HelpTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ScoreTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.UseFormulaTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ApplyWsTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSettingTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllFormTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.IsReportTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnHelp = New VelnoMex.Component.SplitButton()
        Me.helpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'helpMenu
        '
        Me.helpMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.helpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTsMenuItem, Me.ScoreTsMenuItem, Me.ToolStripSeparator1, Me.UseFormulaTsMenuItem, Me.ApplyWsTsMenuItem, Me.SaveSettingTsMenuItem, Me.IsReportTsMenuItem, Me.CloseAllFormTsMenuItem})
        Me.helpMenu.Name = "MenuStrip1"
        Me.helpMenu.Size = New System.Drawing.Size(181, 200)
        '
        'HelpTsMenuItem
        '
        Me.HelpTsMenuItem.Name = "HelpTsMenuItem"
        Me.HelpTsMenuItem.ShortcutKeyDisplayString = "F1"
        Me.HelpTsMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpTsMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.HelpTsMenuItem.Text = "帮助"
        '
        'ScoreTsMenuItem
        '
        Me.ScoreTsMenuItem.Name = "ScoreTsMenuItem"
        Me.ScoreTsMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.ScoreTsMenuItem.Text = "意见反馈"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
        '
        'UseFormulaTsMenuItem
        '
        Me.UseFormulaTsMenuItem.Name = "UseFormulaTsMenuItem"
        Me.UseFormulaTsMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.UseFormulaTsMenuItem.Text = "不知道叫什么"
        '
        'ApplyWsTsMenuItem
        '
        Me.ApplyWsTsMenuItem.Name = "ApplyWsTsMenuItem"
        Me.ApplyWsTsMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.ApplyWsTsMenuItem.Text = "应用到所有工作表"
        '
        'SaveSettingTsMenuItem
        '
        Me.SaveSettingTsMenuItem.Name = "SaveSettingTsMenuItem"
        Me.SaveSettingTsMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.SaveSettingTsMenuItem.Text = "保存设置"
        '
        'CloseAllFormTsMenuItem
        '
        Me.CloseAllFormTsMenuItem.Name = "CloseAllFormTsMenuItem"
        Me.CloseAllFormTsMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.CloseAllFormTsMenuItem.Text = "关闭所有窗体"
        '
        'IsReportTsMenuItem
        '
        Me.IsReportTsMenuItem.Name = "IsReportTsMenuItem"
        Me.IsReportTsMenuItem.Size = New System.Drawing.Size(180, 24)
        Me.IsReportTsMenuItem.Text = "错误上报"
        '
        'btnHelp
        '
        Me.btnHelp.AutoSize = True
        Me.btnHelp.ContextMenuStrip = Me.helpMenu
        Me.btnHelp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnHelp.ItemHeightFactor = 1.5R
        Me.btnHelp.Location = New System.Drawing.Point(0, 0)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.ShowMenu = True
        Me.btnHelp.Size = New System.Drawing.Size(65, 29)
        Me.btnHelp.SplitMenu = Nothing
        Me.btnHelp.SplitMenuStrip = Me.helpMenu
        Me.btnHelp.TabIndex = 1
        Me.btnHelp.Text = "帮助"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'HelpButton
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnHelp)
        Me.Name = "HelpButton"
        Me.Size = New System.Drawing.Size(65, 29)
        Me.helpMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents HelpTsMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllFormTsMenuItem As ToolStripMenuItem
    Friend WithEvents SaveSettingTsMenuItem As ToolStripMenuItem
    Friend WithEvents btnHelp As Component.SplitButton
    Protected Friend WithEvents helpMenu As ContextMenuStrip
    Friend WithEvents ScoreTsMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents UseFormulaTsMenuItem As ToolStripMenuItem
    Friend WithEvents ApplyWsTsMenuItem As ToolStripMenuItem
    Friend WithEvents IsReportTsMenuItem As ToolStripMenuItem
End Class
