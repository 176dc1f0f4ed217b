''' <summary>
''' 显示调试信息（Dbg.ShowInfo 打开）
''' </summary>
Public Class DebugShow_Form
    Inherits MyForm

    ''' <summary>
    ''' Docked read-only box without wrapping, so long lines scroll sideways instead of breaking.
    ''' </summary>
    Private txtInfo As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .WordWrap = False}

    Public Sub New()
        Text = "调试信息"
        Size = New Size(600, 400)
        FormBorderStyle = FormBorderStyle.Sizable
        Controls.Add(txtInfo)
    End Sub

    ''' <summary>
    ''' Each call replaces earlier text and shows the same form modelessly.
    ''' </summary>
    Public Sub ShowInfo(msg As String)
        txtInfo.Text = msg
        Show()
    End Sub
End Class
