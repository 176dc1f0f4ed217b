' Shared helpers that remove, select or deselect ListBox items in bulk, and that let a ListBox
' accept dropped files. The routines keep no state of their own, and most of them run under On
' Error Resume Next.
Imports System.Drawing.Drawing2D

Namespace VelnoMex.ControlHelper

Public Class ListBoxHelper
    '删除所有选中行
    Public Shared Sub RemoveSelect(lbox As ListBox)
        On Error Resume Next
        If lbox.SelectedItems.Count > 0 Then
            ' Copies the selected items into an array first, because removing an item from Items
            ' also changes SelectedItems while it is being walked.
            Dim arr(lbox.SelectedItems.Count - 1) As Object
            lbox.SelectedItems.CopyTo(arr, 0)
            Dim o As Object
            For Each o In arr
                lbox.Items.Remove(o)
            Next
        End If
    End Sub

    '删除其他所有行
    Public Shared Sub RemoveOther(lbox As ListBox)
        On Error Resume Next
        Dim i As Integer
        If lbox.SelectedItems.Count > 0 Then
            ' Walks from the last index down, so that RemoveAt does not shift the indices still to
            ' be visited. When nothing is selected, every item is kept.
            For i = lbox.Items.Count - 1 To 0 Step -1
                If lbox.SelectedItems.Contains(lbox.Items.Item(i)) = False Then
                    lbox.Items.RemoveAt(i)
                End If
            Next
        End If
    End Sub

    '删除全部
    Public Shared Sub RemoveAll(lbox As ListBox)
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To lbox.Items.Count - 1
            ' The loop bound is evaluated once, so this removes index 0 as many times as there
            ' were items at the start; three items take three removals at index 0.
            lbox.Items.RemoveAt(0)
        Next
    End Sub

    '选中全部
    Public Shared Sub SelectAll(lbox As ListBox)
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To lbox.Items.Count - 1
            lbox.SetSelected(idx, True)
        Next
    End Sub

    '取消全部选中
    Public Shared Sub UnSelectAll(lbox As ListBox)
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To lbox.Items.Count - 1
            lbox.SetSelected(idx, False)
        Next
    End Sub

    Public Shared Sub SelectOppsite(lbox As ListBox)
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To lbox.Items.Count - 1
            lbox.SetSelected(idx, Not lbox.GetSelected(idx))
        Next
    End Sub

    ''' <summary>
    ''' Sets AllowDrop and wires three handlers. Calling this twice on the same box adds the
    ''' handlers again, so one drop would then add each file twice.
    ''' </summary>
    Public Shared Sub EnableDragFile(lbox As ListBox)

        lbox.AllowDrop = True

        AddHandler lbox.DragEnter, AddressOf Box_DragEnter
        AddHandler lbox.DragOver, AddressOf Box_DragOver
        AddHandler lbox.DragDrop, AddressOf Box_DragDrop
    End Sub

    Private Shared Sub Box_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub
    Private Shared Sub Box_DragOver(ByVal sender As Object, ByVal e As DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Shared Sub Box_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        On Error Resume Next
        Dim box As ListBox = CType(sender, ListBox)
        Dim files() As String
        ' Only file drops are handled. Each dropped path is appended as a string, in the order the
        ' drop supplies them.
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each f As String In files
                box.Items.Add(f)
            Next
        End If
    End Sub
End Class

End Namespace
