' Static helpers that remove the selected ListView items and test whether any item carries a given
' text.
Imports System.Windows.Forms

Namespace VelnoMex.Utils.ControlHelper
Public Class ListViewHelper

#Region "删除所选"

    '联合删除Listview
    Public Shared Sub RemoveSelect(ByVal lv As ListView)
        On Error Resume Next
        Dim i As Integer
        Dim lt As ListViewItem
        If lv.SelectedItems.Count > 0 Then
            ' Walks the selection from its end, because each removal shrinks SelectedItems.
            For i = lv.SelectedItems.Count - 1 To 0 Step -1
                lt = lv.SelectedItems(i)
                lv.Items.Remove(lt)
            Next
        End If
    End Sub

#End Region

#Region "列表item是否已经存在"

    Public Shared Function isItemsExistText(ByVal lv As ListView, ByVal txt As String) As Boolean
        On Error Resume Next
        For Each lvi As ListViewItem In lv.Items
            ' Compares only the item's own Text, case-sensitively, and ignores subitems.
            If lvi.Text = txt Then
                Return True
            End If
        Next
        Return False
    End Function


#End Region

End Class
End Namespace
