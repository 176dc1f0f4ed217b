''' <summary>
''' 文件管理器 rename dialog: initText gives the old name, newName the name entered on OK.
''' </summary>
Public Class FormRename
    Inherits ReNameInput
    Public newName As String = ""

    Public Sub initText(name As String)
        Label1.Text = "新名称："
        TextBox1.Text = name
    End Sub

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        newName = TextBox1.Text.Trim()
        If DialogResult = DialogResult.OK AndAlso (newName = "" OrElse newName.IndexOfAny(IO.Path.GetInvalidFileNameChars()) >= 0) Then
            MessageBox.Show("名称无效")
            e.Cancel = True
        End If
        MyBase.OnFormClosing(e)
    End Sub
End Class
