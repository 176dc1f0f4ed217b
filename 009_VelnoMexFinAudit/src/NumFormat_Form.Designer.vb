<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NumFormat_Form
    Inherits VelnoMex.Component.MyForm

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

    '注意: 下面的过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbFormat = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFormat = New System.Windows.Forms.TextBox()
        Me.gpSample = New System.Windows.Forms.GroupBox()
        Me.lbSample = New System.Windows.Forms.Label()
        Me.btn_ok = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gpSample.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbFormat
        '
        Me.lbFormat.DisplayMember = "DisplayFormat"
        Me.lbFormat.FormattingEnabled = True
        Me.lbFormat.ItemHeight = 15
        Me.lbFormat.Location = New System.Drawing.Point(31, 135)
        Me.lbFormat.Name = "lbFormat"
        Me.lbFormat.Size = New System.Drawing.Size(331, 199)
        Me.lbFormat.TabIndex = 0
        Me.lbFormat.ValueMember = "StrFormat"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(28, 97)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "数字格式:"
        '
        'txtFormat
        '
        Me.txtFormat.Location = New System.Drawing.Point(101, 94)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Size = New System.Drawing.Size(261, 25)
        Me.txtFormat.TabIndex = 2
        '
        'gpSample
        '
        Me.gpSample.Controls.Add(Me.lbSample)
        Me.gpSample.Location = New System.Drawing.Point(29, 7)
        Me.gpSample.Name = "gpSample"
        Me.gpSample.Size = New System.Drawing.Size(331, 69)
        Me.gpSample.TabIndex = 3
        Me.gpSample.TabStop = False
        Me.gpSample.Text = "示例"
        '
        'lbSample
        '
        Me.lbSample.AutoSize = True
        Me.lbSample.Location = New System.Drawing.Point(43, 34)
        Me.lbSample.Name = "lbSample"
        Me.lbSample.Size = New System.Drawing.Size(0, 15)
        Me.lbSample.TabIndex = 4
        '
        'btn_ok
        '
        Me.btn_ok.Location = New System.Drawing.Point(31, 367)
        Me.btn_ok.Name = "btn_ok"
        Me.btn_ok.Size = New System.Drawing.Size(88, 35)
        Me.btn_ok.TabIndex = 4
        Me.btn_ok.Text = "确定"
        Me.btn_ok.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(267, 367)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(88, 35)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "退出"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'fmNumFormat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(401, 426)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btn_ok)
        Me.Controls.Add(Me.gpSample)
        Me.Controls.Add(Me.txtFormat)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbFormat)
        Me.Name = "fmNumFormat"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "格式化数字"
        Me.gpSample.ResumeLayout(False)
        Me.gpSample.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbFormat As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFormat As System.Windows.Forms.TextBox
    Friend WithEvents gpSample As System.Windows.Forms.GroupBox
    Friend WithEvents lbSample As System.Windows.Forms.Label
    Friend WithEvents btn_ok As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
