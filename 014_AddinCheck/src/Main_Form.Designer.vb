<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main_Form
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtResult = New System.Windows.Forms.TextBox()
        Me.btnDetect = New System.Windows.Forms.Button()
        Me.btnSolution = New System.Windows.Forms.Button()
        Me.btnAdvanced = New System.Windows.Forms.Button()
        Me.cmsAdvanced = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReg = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegAddin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRegAddinStudent = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUnRegAddin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUnRegAddinStudent = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsAdvanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtResult
        '
        Me.txtResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtResult.Location = New System.Drawing.Point(12, 12)
        Me.txtResult.Multiline = True
        Me.txtResult.Name = "txtResult"
        Me.txtResult.ReadOnly = True
        Me.txtResult.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtResult.Size = New System.Drawing.Size(445, 250)
        Me.txtResult.TabIndex = 0
        Me.txtResult.TabStop = False
        '
        'btnDetect
        '
        Me.btnDetect.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDetect.Location = New System.Drawing.Point(12, 272)
        Me.btnDetect.Name = "btnDetect"
        Me.btnDetect.Size = New System.Drawing.Size(90, 26)
        Me.btnDetect.TabIndex = 1
        Me.btnDetect.Text = "重新检测"
        '
        'btnSolution
        '
        Me.btnSolution.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSolution.Location = New System.Drawing.Point(108, 272)
        Me.btnSolution.Name = "btnSolution"
        Me.btnSolution.Size = New System.Drawing.Size(90, 26)
        Me.btnSolution.TabIndex = 2
        Me.btnSolution.Text = "解决办法"
        '
        'btnAdvanced
        '
        Me.btnAdvanced.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAdvanced.Location = New System.Drawing.Point(367, 272)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(90, 26)
        Me.btnAdvanced.TabIndex = 3
        Me.btnAdvanced.Text = "高级"
        '
        'cmsAdvanced
        '
        Me.cmsAdvanced.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReg})
        Me.cmsAdvanced.Name = "cmsAdvanced"
        '
        'mnuReg
        '
        Me.mnuReg.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuRegAddin, Me.mnuRegAddinStudent, Me.mnuUnRegAddin, Me.mnuUnRegAddinStudent})
        Me.mnuReg.Name = "mnuReg"
        Me.mnuReg.Text = "插件注册"
        '
        'mnuRegAddin
        '
        Me.mnuRegAddin.Name = "mnuRegAddin"
        Me.mnuRegAddin.Text = "注册FFCell加载项"
        '
        'mnuRegAddinStudent
        '
        Me.mnuRegAddinStudent.Name = "mnuRegAddinStudent"
        Me.mnuRegAddinStudent.Text = "注册FFCell加载项（学生版）"
        '
        'mnuUnRegAddin
        '
        Me.mnuUnRegAddin.Name = "mnuUnRegAddin"
        Me.mnuUnRegAddin.Text = "反注册FFCell加载项"
        '
        'mnuUnRegAddinStudent
        '
        Me.mnuUnRegAddinStudent.Name = "mnuUnRegAddinStudent"
        Me.mnuUnRegAddinStudent.Text = "反注册FFCell加载项（学生版）"
        '
        'Main_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(469, 310)
        Me.Controls.Add(Me.txtResult)
        Me.Controls.Add(Me.btnDetect)
        Me.Controls.Add(Me.btnSolution)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Name = "Main_Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "插件检测修复"
        Me.cmsAdvanced.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtResult As System.Windows.Forms.TextBox
    Friend WithEvents btnDetect As System.Windows.Forms.Button
    Friend WithEvents btnSolution As System.Windows.Forms.Button
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents cmsAdvanced As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuReg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegAddin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRegAddinStudent As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUnRegAddin As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuUnRegAddinStudent As System.Windows.Forms.ToolStripMenuItem
End Class
