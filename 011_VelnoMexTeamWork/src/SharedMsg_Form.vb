Imports Newtonsoft.Json.Linq

''' <summary>
''' 共享信息 of a file shared to this user: file, sender, permissions and date, from its record.
''' </summary>
Public Class SharedMsg_Form
    Inherits Form

    Public Sub New(info As JObject)
        Text = "共享信息"
        ClientSize = New Size(380, 200)
        StartPosition = FormStartPosition.CenterScreen
        Dim fileName = CStr(info("fileName"))
        Dim ranges As New List(Of String)
        ' A record without rangePermissions shows no ranges.
        If info("rangePermissions") IsNot Nothing Then
            For Each r In info("rangePermissions")
                ' An entry that is itself an array contributes its first element; any other entry
                ' contributes its text.
                ranges.Add(If(r.Type = JTokenType.Array, CStr(r(0)), r.ToString()))
            Next
        End If
        ' The sender is the part of fileName before the first "/", so "u1/book.xlsx" gives "u1". A
        ' name with no "/" is shown whole as the sender.
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .Padding = New Padding(12),
            .Text = "文件：" & fileName & vbLf & vbLf & "来自：" & fileName.Split("/"c)(0) & vbLf & vbLf &
                    "权限：" & CStr(info("permission")) & " " & String.Join(", ", ranges) & vbLf & vbLf & "日期：" & CStr(info("addTime"))})
    End Sub
End Class
