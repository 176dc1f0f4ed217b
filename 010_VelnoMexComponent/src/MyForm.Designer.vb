Partial Class MyForm
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' InitializeComponent
	''' </summary>
	Private Sub InitializeComponent()
		Me.SuspendLayout()
		'
		'frmBase
		'
		Me.ClientSize = New System.Drawing.Size(289, 208)
		Me.Name = "frmBase"
		Me.ResumeLayout(False)

	End Sub

End Class
