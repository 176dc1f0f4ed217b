' Lists the recipient groups stored in the recipient XML file and lets the user rename or delete
' one. Both buttons run the same read-modify-write cycle: load the whole recipient list through
' MailRecverHelper, reassign every recipient whose group matches the selected name, write the full
' list back, then reload the view from the file with InitGroups.
Imports VelnoMex.Utils

Public Class GroupMag_Form

    Private Sub GroupMag_Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("组名", 160)
        InitGroups()
    End Sub
    Private Sub InitGroups()
        On Error Resume Next
        ListView1.Items.Clear()
        Dim grps As List(Of String) = MailRecverHelper.GetGroupList()
        For Each g As String In grps
            ' The unassigned bucket and the all-groups label are left out so they cannot be
            ' renamed or deleted. Reading maps blank groups to the unassigned name, so without
            ' this check that name would appear whenever any recipient has no group.
            If g <> MailRecverHelper.GroupUnknown And g <> MailRecverHelper.GroupALL Then
                ListView1.Items.Add(g)
            End If
        Next

    End Sub


    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请选择一项", MsgBoxStyle.OkOnly, "示例工具")
            Exit Sub
        End If
        Dim item As ListViewItem = ListView1.SelectedItems(0)
        Dim oldName As String = item.Text
        Dim newName As String = InputBox("输入新组名", "编辑", oldName)
        ' A cancelled InputBox returns an empty string, so cancelling ends here just like keeping
        ' the name unchanged.
        If oldName = newName Or newName = "" Then
            Exit Sub
        End If
        Dim recvers As New List(Of MailRecver)()
        Err.Clear()
        MailRecverHelper.ReadAllbSetting(recvers)
        ' Stops before writing if the read reported an error, because WriteAllbSetting replaces
        ' every stored item with whatever recvers holds.
        If Err.Number <> 0 Then Exit Sub
        For Each m As MailRecver In recvers
            If m.group = oldName Then
                m.group = newName
            End If
        Next

        MailRecverHelper.WriteAllbSetting(recvers)
        InitGroups()
    End Sub

    Private Sub btnDel_Click(sender As System.Object, e As System.EventArgs) Handles btnDel.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count <> 1 Then
            CommHelper.MSGTT("请选择一项", MsgBoxStyle.OkOnly, "示例工具")
            Exit Sub
        End If
        Dim item As ListViewItem = ListView1.SelectedItems(0)
        Dim delName As String = item.Text
        If CommHelper.MSGTT("确认删除选中的分组（此分组中的收件人将划入未分组）？", MsgBoxStyle.YesNo, "示例工具") = MsgBoxResult.No Then
            Exit Sub
        End If
        Dim recvers As New List(Of MailRecver)()
        Err.Clear()
        MailRecverHelper.ReadAllbSetting(recvers)
        If Err.Number <> 0 Then Exit Sub
        For Each m As MailRecver In recvers
            If m.group = delName Then
                m.group = MailRecverHelper.GroupUnknown
            End If
        Next

        MailRecverHelper.WriteAllbSetting(recvers)
        InitGroups()
    End Sub
End Class
