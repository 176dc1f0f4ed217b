Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

''' <summary>
''' 添加好友: searches users by keyword and adds the selected ones as friends, with a note name.
''' </summary>
Public Class AddFriendForm
    Inherits Form
    Private ReadOnly txtKey As New TextBox With {.Location = New Point(12, 12), .Width = 300}
    ''' <summary>
    ''' MultiExtended lets several users be picked with Shift or Ctrl and sent in one add request.
    ''' </summary>
    Private ReadOnly lst As New ListBox With {.Location = New Point(12, 44), .Size = New Size(380, 180), .SelectionMode = SelectionMode.MultiExtended}
    Private ReadOnly txtNote As New TextBox With {.Location = New Point(60, 234), .Width = 160}

    Public Sub New()
        Text = "添加好友"
        ClientSize = New Size(404, 272)
        StartPosition = FormStartPosition.CenterScreen
        Dim btnSearch As New Button With {.Text = "搜索", .Location = New Point(318, 10)}
        Dim btnAdd As New Button With {.Text = "添加", .Location = New Point(318, 232)}
        AddHandler btnSearch.Click, AddressOf Search
        AddHandler btnAdd.Click, AddressOf AddSelected
        Controls.AddRange({txtKey, btnSearch, lst, New Label With {.Text = "备注：", .Location = New Point(12, 237), .AutoSize = True}, txtNote, btnAdd})
        ' With AcceptButton set, pressing Enter in the key box runs the search.
        AcceptButton = btnSearch
    End Sub

    Private Sub Search(sender As Object, e As EventArgs)
        ' The list is cleared first, so a blank key, an empty reply or the reply "False" all leave
        ' it empty.
        lst.Items.Clear()
        If txtKey.Text.Trim() = "" Then Return
        Dim res = ServerHelp.SearchUsers(txtKey.Text)
        If res = "False" OrElse String.IsNullOrEmpty(res) Then Return
        For Each u In CType(JsonConvert.DeserializeObject(res), JArray)
            ' Each array element may be an object with a userName field or a bare string; the
            ' signed-in user's own name is dropped so nobody can add themselves.
            Dim name = If(u.Type = JTokenType.Object, CStr(u("userName")), CStr(u))
            If name <> ServerHelp.GetuserName() Then lst.Items.Add(name)
        Next
    End Sub

    Private Sub AddSelected(sender As Object, e As EventArgs)
        If lst.SelectedItems.Count = 0 Then Return
        ' Selected names go into one JArray and one AddFriends call with the trimmed note as the
        ' third argument and Nothing as the second; the confirmation is then shown and the form
        ' closes.
        Dim names As New JArray
        For Each n In lst.SelectedItems
            names.Add(CStr(n))
        Next
        ServerHelp.AddFriends(names, Nothing, txtNote.Text.Trim())
        CommHelper.MSGTT("已添加", MsgBoxStyle.OkOnly, "数据助手")
        Close()
    End Sub
End Class
