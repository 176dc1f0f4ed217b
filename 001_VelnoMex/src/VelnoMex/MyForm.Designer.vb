Namespace VelnoMex
Partial Class MyForm
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponent()
        ' 
        ' MyForm
        ' 
        Me.SuspendLayout()
        Me.ClientSize = New System.Drawing.Size(289, 208)
        Me.Name = "MyForm"

        Me.ResumeLayout(False)
    End Sub

End Class
End Namespace
