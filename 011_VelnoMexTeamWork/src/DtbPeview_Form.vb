''' <summary>
''' 数据分发预览: the query page of the table just published (gid), with its address to copy.
''' </summary>
Public Class DtbPeview_Form
    Inherits Form
    ''' <summary>
    ''' The caller sets this before the form loads; OnLoad reads it.
    ''' </summary>
    Public Shared gid As String = ""
    Private ReadOnly txtUrl As New TextBox With {.Location = New Point(12, 40), .Width = 420, .ReadOnly = True}

    Public Sub New()
        Text = "发布成功"
        ClientSize = New Size(444, 110)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Dim open As New Button With {.Text = "打开", .Location = New Point(270, 74)}
        Dim copy As New Button With {.Text = "复制", .Location = New Point(355, 74)}
        ' Open hands the address to Process.Start, which opens it with the system's default
        ' handler; Copy puts the same text on the clipboard.
        AddHandler open.Click, Sub() Process.Start(txtUrl.Text)
        AddHandler copy.Click, Sub() Clipboard.SetText(txtUrl.Text)
        Controls.AddRange({New Label With {.Text = "查询页面：", .Location = New Point(12, 16), .AutoSize = True}, txtUrl, open, copy})
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' The address is built at load time, so a gid set after construction is still used. With
        ' gid "7", it ends in /DataDst/Query.aspx?Id=7.
        txtUrl.Text = ServerHelp.http & ServerHelp.webPageHost & "/DataDst/Query.aspx?Id=" & gid
        MyBase.OnLoad(e)
    End Sub
End Class
