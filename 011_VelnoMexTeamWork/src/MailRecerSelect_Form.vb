' Dialog for picking one or more mail recipients, filtered by group. On load it reads every
' recipient into mlst once, fills the group combo from that list and shows all recipients.
' Changing the combo filters mlst again without rereading the file. Confirming, by button or
' double-click, joins the selected rows into rlt and closes with OK, so the caller reads rlt after
' ShowDialog.
Imports VelnoMex.Utils

Public Class MailRecerSelect_Form
    ''' <summary>
    ''' Holds entries shaped as name&lt;mail&gt;; placed back to back; for example, two picks give
    ''' N1&lt;m1&gt;;N2&lt;m2&gt;;. It is filled only just before the dialog closes with OK.
    ''' </summary>
    Public rlt As String = "" '选择的结果
    Private mlst As New List(Of MailRecver)()
    Private Sub MailRecerSelect_Form_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.Columns.Add("姓名", 70)
        ListView1.Columns.Add("邮箱", 162)
        ListView1.Columns.Add("分组", 60)
        ListView1.HideSelection = False

        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ControlHelper.ComboBoxHelper.SetComboBoxUI(ComboBox1)

        MailRecverHelper.ReadAllbSetting(mlst)
        InitGroups()
        RefreshLv()
    End Sub
    ''' <summary>
    ''' Items are laid out as the all entry at index 0, then named groups in first-seen order, then
    ''' the unassigned entry last. The unassigned entry is added even when no recipient is
    ''' unassigned. A groupName that is not found falls back to index 0, the all view.
    ''' </summary>
    Private Sub InitGroups(Optional ByVal groupName As String = "")
        On Error Resume Next
        ComboBox1.Items.Clear()
        ComboBox1.Items.Add("全部")
        Dim grps As List(Of String) = MailRecverHelper.GetGroupList(mlst)
        For Each g As String In grps
            If g <> MailRecverHelper.GroupUnknown And g <> MailRecverHelper.GroupALL Then
                ComboBox1.Items.Add(g)
            End If
        Next
        ComboBox1.Items.Add(MailRecverHelper.GroupUnknown)

        If groupName = "" Then
            ComboBox1.SelectedIndex = 0
            Return
        End If
        Dim idx As Integer = 0
        For i As Integer = 0 To ComboBox1.Items.Count - 1

            If ComboBox1.Items(i) = groupName Then
                idx = i
                Exit For
            End If
        Next

        ComboBox1.SelectedIndex = idx

    End Sub
    ''' <summary>
    ''' The default matches GroupALL, so a call with no argument lists everyone.
    ''' </summary>
    Private Sub RefreshLv(Optional ByVal groupName As String = "全部")
        On Error Resume Next
        ListView1.Items.Clear()
        If groupName = MailRecverHelper.GroupALL Then
            For Each m As MailRecver In mlst
                With ListView1.Items.Add(m.name)
                    .SubItems.Add(m.mail)
                    .SubItems.Add(m.group)
                End With
            Next
        ElseIf groupName = MailRecverHelper.GroupUnknown Then
            For Each m As MailRecver In mlst
                ' Blank groups are matched too, though ReadAllbSetting already maps them to the
                ' unassigned name; the row shows the unassigned label either way.
                If m.group = "" Or m.group = MailRecverHelper.GroupUnknown Then
                    With ListView1.Items.Add(m.name)
                        .SubItems.Add(m.mail)
                        .SubItems.Add(MailRecverHelper.GroupUnknown)
                    End With
                End If
            Next
        Else
            For Each m As MailRecver In mlst
                If m.group = groupName Then
                    With ListView1.Items.Add(m.name)
                        .SubItems.Add(m.mail)
                        .SubItems.Add(m.group)
                    End With
                End If
            Next
        End If


    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        On Error Resume Next
        ' The combo text is the group name itself, including the all and unassigned entries that
        ' RefreshLv handles specially.
        Dim grp As String = ComboBox1.Text

        RefreshLv(grp)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count <= 0 Then
            CommHelper.MSGTT("请至少选择一项", MsgBoxStyle.OkOnly, "示例工具")
            Exit Sub
        End If
        rlt = ""
        For Each item As ListViewItem In ListView1.SelectedItems
            Dim nm As String = item.Text
            Dim mail As String = item.SubItems(1).Text
            rlt &= nm & "<" & mail & ">" & ";"
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub ListView1_DoubleClick(sender As Object, e As System.EventArgs) Handles ListView1.DoubleClick
        Button1_Click(sender, e)
    End Sub
End Class
