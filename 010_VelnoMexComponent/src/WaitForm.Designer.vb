<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WaitForm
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
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.prg1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPercents = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(153, 65)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(86, 28)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblMsg.Location = New System.Drawing.Point(23, 14)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(106, 15)
        Me.lblMsg.TabIndex = 7
        Me.lblMsg.Text = "请稍候，正在运行..."
        Me.lblMsg.UseWaitCursor = True
        '
        'prg1
        '
        Me.prg1.Location = New System.Drawing.Point(25, 39)
        Me.prg1.Margin = New System.Windows.Forms.Padding(4)
        Me.prg1.Name = "prg1"
        Me.prg1.Size = New System.Drawing.Size(308, 18)
        Me.prg1.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.prg1.TabIndex = 9
        '
        'lblPercents
        '
        Me.lblPercents.AutoSize = True
        Me.lblPercents.Location = New System.Drawing.Point(340, 41)
        Me.lblPercents.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPercents.Name = "lblPercents"
        Me.lblPercents.Size = New System.Drawing.Size(23, 15)
        Me.lblPercents.TabIndex = 11
        Me.lblPercents.Text = "50%"
        Me.lblPercents.UseWaitCursor = True
        Me.lblPercents.Visible = False
        '
        'WaitForm
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(377, 101)
        Me.ControlBox = False
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.prg1)
        Me.Controls.Add(Me.lblPercents)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WaitForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "请稍后"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents prg1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblPercents As System.Windows.Forms.Label
End Class
