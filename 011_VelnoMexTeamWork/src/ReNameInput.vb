''' <summary>
''' 重命名: asks for a new name (Label1 = prompt, TextBox1 = name, Label2 = warning); OK / Cancel.
''' </summary>
Public Class ReNameInput
    Inherits Form
    ''' <summary>
    ''' These controls are public so a subclass such as FormRename can set the prompt and read the
    ''' text.
    ''' </summary>
    Public Label1 As New Label With {.Dock = DockStyle.Top, .Height = 28}
    Public TextBox1 As New TextBox With {.Dock = DockStyle.Top}
    Public Label2 As New Label With {.Location = New Point(8, 70), .AutoSize = True, .ForeColor = Color.Red}

    Public Sub New()
        Text = "重命名"
        ClientSize = New Size(360, 100)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False : MinimizeBox = False
        ' The OK button has no handler: its DialogResult closes the form, and a subclass can still
        ' cancel that in OnFormClosing.
        Dim ok As New Button With {.Text = "确定", .DialogResult = DialogResult.OK, .Location = New Point(190, 66)}
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Location = New Point(275, 66)}
        ' Label1 comes after TextBox1 in the collection, so it docks above it at the top of the
        ' window.
        Controls.AddRange({ok, cancel, Label2, TextBox1, Label1})
        ' Enter presses 确定 and Esc presses 取消.
        AcceptButton = ok : CancelButton = cancel
    End Sub
End Class
