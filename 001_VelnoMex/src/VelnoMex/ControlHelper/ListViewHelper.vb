' Shared helpers that remove the selected ListView rows, test whether any item's Text matches a
' string, and let a ListView accept dropped files as new items.
Namespace VelnoMex.ControlHelper

Public Class ListViewHelper
    '删除所有选中行
    Public Shared Sub RemoveSelect(lv As ListView)
        On Error Resume Next
        If lv.SelectedItems.Count > 0 Then
            Dim idx As Integer
            Dim lvi As ListViewItem
            ' Runs from the last selected index down, because each removal shrinks SelectedItems.
            For idx = lv.SelectedItems.Count - 1 To 0 Step -1
                lvi = lv.SelectedItems(idx)
                lv.Items.Remove(lvi)
            Next
        End If
    End Sub

    Public Shared Function isItemsExistText(lv As ListView, txt As String) As Boolean
        On Error Resume Next
        ' Returns True at the first item whose Text equals txt. An empty list gives False.
        isItemsExistText = False
        Dim item As ListViewItem
        For Each item In lv.Items
            If item.Text = txt Then
                isItemsExistText = True
                Exit Function
            End If
        Next
    End Function

    Public Shared Sub EnableDragFile(lv As ListView)
        lv.AllowDrop = True
        AddHandler lv.DragEnter, AddressOf LV_DragEnter
        AddHandler lv.DragOver, AddressOf LV_DragOver
        AddHandler lv.DragDrop, AddressOf LV_DragDrop
    End Sub

    Private Shared Sub LV_DragEnter(sender As Object, e As DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Shared Sub LV_DragOver(sender As Object, e As DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Shared Sub LV_DragDrop(sender As Object, e As DragEventArgs)
        On Error Resume Next
        Dim lv As ListView = CType(sender, ListView)
        Dim files() As String
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each f As String In files
                ' Each dropped path becomes an item whose key and text are both the path, with
                ' image index 0.
                lv.Items.Add(f, f, 0)
            Next
        End If
    End Sub
End Class

End Namespace
