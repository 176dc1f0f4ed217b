''' <summary>
''' 属性 of a cloud file or folder: name, type, location, size and last change.
''' </summary>
Public Class CFormAttributes
    Inherits Form
    ''' <summary>
    ''' The caller sets these texts before showing the form; they are read only once, in OnLoad.
    ''' </summary>
    Public Property FileName As String = ""
    Public Property FileType As String = ""
    Public Property FileLocation As String = ""
    Public Property FileLength As String = ""
    Public Property FileLastWriteTime As String = ""
    Private ReadOnly lbl As New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(12)}

    Public Sub New()
        Text = "属性"
        ClientSize = New Size(380, 170)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Controls.Add(lbl)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        ' Building the text here rather than in the constructor picks up values assigned after
        ' construction; a blank line separates each field.
        lbl.Text = "名称：" & FileName & vbLf & vbLf & "类型：" & FileType & vbLf & vbLf & "位置：" & FileLocation & vbLf & vbLf &
                   "大小：" & FileLength & vbLf & vbLf & "修改时间：" & FileLastWriteTime
        ' The base OnLoad runs after the label is filled, so Load handlers already see the final
        ' text.
        MyBase.OnLoad(e)
    End Sub
End Class
