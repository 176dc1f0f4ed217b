''' <summary>
''' 同名文件: asks whether to overwrite (mOverride); CheckBox1 = use this answer for the rest.
''' </summary>
Public Class OverrideTip
    Inherits Form
    ''' <summary>
    ''' This stays False when the window is closed with its close box, so closing counts as 跳过.
    ''' </summary>
    Public mOverride As Boolean = False
    Public Label1 As New Label With {.Dock = DockStyle.Top, .Height = 48}
    ''' <summary>
    ''' The form never reads this box itself; the caller reads CheckBox1.Checked after the dialog
    ''' closes.
    ''' </summary>
    Public CheckBox1 As New CheckBox With {.Text = "以后相同处理", .Location = New Point(12, 56), .AutoSize = True}

    Public Sub New()
        Text = "文件已存在"
        ClientSize = New Size(380, 120)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Dim yes As New Button With {.Text = "覆盖", .Location = New Point(210, 86)}
        Dim no As New Button With {.Text = "跳过", .Location = New Point(295, 86)}
        AddHandler yes.Click, Sub()
                                  mOverride = True
                                  Close()
                              End Sub
        AddHandler no.Click, Sub()
                                 mOverride = False
                                 Close()
                             End Sub
        Controls.AddRange({yes, no, CheckBox1, Label1})
    End Sub
End Class
