''' <summary>
''' Lets the user review and delete stored configuration items. On load it reloads the shared list
''' from settings and shows each item's name with its field summary. Deleting removes the selected
''' names from the shared list, saves the list and redraws the rows. Both buttons only close the
''' form.
''' </summary>
Public Class OppositeItemMag_Form
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub OppositeItemMag_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        OppositeSettingMag.ReadSetting()
        ListView1.View = View.Details
        ListView1.FullRowSelect = True
        ListView1.Columns.Clear()
        ListView1.Columns.Add("配置名称", 130)
        ListView1.Columns.Add("详情", 170)
        refreshLv()
    End Sub
    Private Sub refreshLv()
        ListView1.Items.Clear()
        For Each item In OppositeSettingMag.lst
            ListView1.Items.Add(item.name).SubItems.Add(item.GenShowString())
        Next

    End Sub

    Private Sub 删除选中ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 删除选中ToolStripMenuItem.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count < 1 Then Return
        Dim res = Utils.CommHelper.MSGTT("确认删除选中？", MsgBoxStyle.YesNo, "数据助手")
        ' Deletion goes ahead unless the user answers No to the confirmation.
        If res = MsgBoxResult.No Then Return

        For Each item As ListViewItem In ListView1.SelectedItems
            OppositeSettingMag.DelItem(item.Text)
        Next
        ' Saving happens once, after all removals. It rewrites every slot, so the remaining items
        ' move down to lower slots and the freed slots are blanked.
        OppositeSettingMag.SaveSettings()
        refreshLv()
    End Sub
End Class
