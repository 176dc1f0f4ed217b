<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HelpButtonB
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
        Me.IsReportTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllFormTsMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.helpSpan1 = New VelnoMex.Component.HelpSpan()
        Me.helpMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'helpMenu
        '
        Me.helpMenu.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.helpMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpTsMenuItem, Me.ScoreTsMenuItem, Me.ToolStripSeparator1, Me.UseFormulaTsMenuItem, Me.ApplyWsTsMenuItem, Me.SaveSettingTsMenuItem, Me.IsReportTsMenuItem, Me.CloseAllFormTsMenuItem})
        Me.helpMenu.Name = "helpMenu"
        Me.helpMenu.Size = New System.Drawing.Size(184, 178)
        '
        'HelpTsMenuItem
        '
        Me.HelpTsMenuItem.Name = "HelpTsMenuItem"
        Me.HelpTsMenuItem.ShortcutKeyDisplayString = "F1"
        Me.HelpTsMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.HelpTsMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.HelpTsMenuItem.Text = "帮助"
        '
        'ScoreTsMenuItem
        '
        Me.ScoreTsMenuItem.Name = "ScoreTsMenuItem"
        Me.ScoreTsMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.ScoreTsMenuItem.Text = "打分"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(180, 6)
        '
        'UseFormulaTsMenuItem
        '
        Me.UseFormulaTsMenuItem.Name = "UseFormulaTsMenuItem"
        Me.UseFormulaTsMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.UseFormulaTsMenuItem.Text = "应用公式"
        '
        'ApplyWsTsMenuItem
        '
        Me.ApplyWsTsMenuItem.Name = "ApplyWsTsMenuItem"
        Me.ApplyWsTsMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.ApplyWsTsMenuItem.Text = "应用到工作表"
        '
        'SaveSettingTsMenuItem
        '
        Me.SaveSettingTsMenuItem.Name = "SaveSettingTsMenuItem"
        Me.SaveSettingTsMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.SaveSettingTsMenuItem.Text = "保存设置"
        '
        'IsReportTsMenuItem
        '
        Me.IsReportTsMenuItem.Name = "IsReportTsMenuItem"
        Me.IsReportTsMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.IsReportTsMenuItem.Text = "上报"
        '
        'CloseAllFormTsMenuItem
        '
        Me.CloseAllFormTsMenuItem.Name = "CloseAllFormTsMenuItem"
        Me.CloseAllFormTsMenuItem.Size = New System.Drawing.Size(183, 24)
        Me.CloseAllFormTsMenuItem.Text = "关闭全部窗口"
        '
        'helpSpan1
        '
        Me.helpSpan1.BackColor = System.Drawing.Color.White
        Me.helpSpan1.ContextMenuStrip = Me.helpMenu
        Me.helpSpan1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.helpSpan1.Dynamic = True
        Me.helpSpan1.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.helpSpan1.ForeColor = System.Drawing.Color.DimGray
        Me.helpSpan1.ItemHeightFactor = 1.5R
        Me.helpSpan1.Location = New System.Drawing.Point(0, 0)
        Me.helpSpan1.Name = "helpSpan1"
        Me.helpSpan1.ShowNet = True
        Me.helpSpan1.Size = New System.Drawing.Size(63, 26)
        Me.helpSpan1.ParentLabel = Nothing
        Me.helpSpan1.SpanMenuStrip = Me.helpMenu
        Me.helpSpan1.TabIndex = 1
        Me.helpSpan1.Text = "设置"
        Me.helpSpan1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'HelpButtonB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.helpSpan1)
        Me.Name = "HelpButtonB"
        Me.Size = New System.Drawing.Size(63, 26)
        Me.helpMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Protected Friend WithEvents helpMenu As ContextMenuStrip
    Friend WithEvents HelpTsMenuItem As ToolStripMenuItem
    Friend WithEvents ScoreTsMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents UseFormulaTsMenuItem As ToolStripMenuItem
    Friend WithEvents ApplyWsTsMenuItem As ToolStripMenuItem
    Friend WithEvents SaveSettingTsMenuItem As ToolStripMenuItem
    Friend WithEvents IsReportTsMenuItem As ToolStripMenuItem
    Friend WithEvents CloseAllFormTsMenuItem As ToolStripMenuItem
    Friend WithEvents helpSpan1 As HelpSpan
End Class
