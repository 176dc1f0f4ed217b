<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NoviceTip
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
		Me.btnIKnow = New System.Windows.Forms.Button()
		Me.btnNoPromptAgain = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'btnIKnow
		'
		Me.btnIKnow.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnIKnow.BackColor = System.Drawing.Color.LightCyan
		Me.btnIKnow.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnIKnow.ForeColor = System.Drawing.Color.DimGray
		Me.btnIKnow.Location = New System.Drawing.Point(20, 114)
		Me.btnIKnow.Name = "btnNoptice"
		Me.btnIKnow.Size = New System.Drawing.Size(85, 35)
		Me.btnIKnow.TabIndex = 4
		Me.btnIKnow.Text = "我知道了"
		Me.btnIKnow.UseVisualStyleBackColor = False
		'
		'btnNoPromptAgain
		'
		Me.btnNoPromptAgain.Anchor = System.Windows.Forms.AnchorStyles.None
		Me.btnNoPromptAgain.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.btnNoPromptAgain.ForeColor = System.Drawing.Color.DimGray
		Me.btnNoPromptAgain.Location = New System.Drawing.Point(146, 114)
		Me.btnNoPromptAgain.Name = "btnNeverRemind"
		Me.btnNoPromptAgain.Size = New System.Drawing.Size(85, 35)
		Me.btnNoPromptAgain.TabIndex = 6
		Me.btnNoPromptAgain.Text = "不再提示"
		Me.btnNoPromptAgain.UseVisualStyleBackColor = True
		'
		'Label1
		'
		Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
			Or System.Windows.Forms.AnchorStyles.Left) _
			Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Font = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.White
		Me.Label1.Location = New System.Drawing.Point(37, 63)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(169, 39)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "您可以点击此处快速跳转到本功能知识库帮助文档！"
		'
		'NoviceTip
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.btnIKnow)
		Me.Controls.Add(Me.btnNoPromptAgain)
		Me.Controls.Add(Me.Label1)
		Me.Margin = New System.Windows.Forms.Padding(2)
		Me.Name = "NoviceTip"
		Me.Size = New System.Drawing.Size(250, 200)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents btnIKnow As Button
	Friend WithEvents btnNoPromptAgain As Button
	Friend WithEvents Label1 As Label
End Class
