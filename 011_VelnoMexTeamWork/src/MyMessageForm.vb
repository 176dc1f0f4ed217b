Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' 我的消息: the signed-in user's messages from the server (id, fromUser, content, time, isRead);
''' opening marks them read, 删除 deletes the selected ones.
''' </summary>
Public Class MyMessageForm
    Inherits Form
    ''' <summary>
    ''' Each item's text is the sender and its Name holds the message id, which DeleteSelected reads
    ''' back.
    ''' </summary>
    Private ReadOnly lv As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True}

    Public Sub New()
        Text = "我的消息"
        ClientSize = New Size(560, 360)
        StartPosition = FormStartPosition.CenterScreen
        lv.Columns.Add("来自", 100) : lv.Columns.Add("内容", 300) : lv.Columns.Add("时间", 140)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft}
        Dim del As New Button With {.Text = "删除"}
        AddHandler del.Click, AddressOf DeleteSelected
        bar.Controls.Add(del)
        Controls.Add(lv)
        Controls.Add(bar)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        RefreshList()
    End Sub

    Private Sub RefreshList()
        lv.Items.Clear()
        ' A reply of "False" or an empty reply leaves the list empty, since it was already
        ' cleared.
        Dim res = ServerHelp.GetMessages(Nothing)
        If res = "False" OrElse String.IsNullOrEmpty(res) Then Return
        Dim unread As New JArray
        ' The reply is taken to be a JSON array of message objects.
        For Each m As JObject In CType(JsonConvert.DeserializeObject(res), JArray)
            Dim it = lv.Items.Add(CStr(m("fromUser")))
            it.Name = CStr(m("id"))
            it.SubItems.Add(CStr(m("content")))
            it.SubItems.Add(CStr(m("time")))
            ' Unread messages are drawn bold and their ids collected. The bold therefore shows
            ' what was unread when the list was loaded, even though they are marked read right
            ' after.
            If Not CBool(m("isRead")) Then
                it.Font = New Font(lv.Font, FontStyle.Bold)
                unread.Add(m("id"))
            End If
        Next
        ' Every unread id is sent in one call after the loop, and the call is skipped when nothing
        ' was unread.
        If unread.Count > 0 Then ServerHelp.SetMessagesRead(unread)
    End Sub

    Private Sub DeleteSelected(sender As Object, e As EventArgs)
        If lv.SelectedItems.Count = 0 Then Return
        Dim ids As New JArray
        For Each it As ListViewItem In lv.SelectedItems
            ' The ids go back to the server as numbers, so each item's Name must hold a numeric
            ' id.
            ids.Add(CLng(it.Name))
        Next
        ServerHelp.DeleteMessages(ids)
        ' Reloading from the server makes the list show what is left after the deletion.
        RefreshList()
    End Sub
End Class
