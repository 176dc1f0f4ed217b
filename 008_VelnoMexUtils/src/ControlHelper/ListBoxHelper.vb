' Static helpers for a ListBox that remove selected, unselected or all items and set, clear or
' invert the selection item by item. EnableDragFile turns on dropping and attaches three shared
' handlers. On a drop, DragOnDragDrop casts the sender back to the ListBox and appends each
' dropped file path.
Imports System.Data
Imports System.Windows.Forms

Namespace VelnoMex.Utils.ControlHelper
''' <summary>
''' Listbox的管理帮助类，用于选择、删除等操作的封闭
''' </summary>
''' <remarks></remarks>
Public Class ListBoxHelper

#Region "删除所选"

Public Shared Sub RemoveSelect(ByVal lbox As System.Windows.Forms.ListBox)
    On Error Resume Next

    If lbox.SelectedItems.Count > 0 Then
        ' The selection is copied to an array first, because removing items changes SelectedItems
        ' while it is being walked.
        Dim dt(lbox.SelectedItems.Count - 1) As Object
        lbox.SelectedItems.CopyTo(dt, 0)
        Dim i As Object
        For Each i In dt
            lbox.Items.Remove(i)
        Next
        Erase dt
    End If
End Sub

#End Region

#Region "删除未选"

Public Shared Sub RemoveOther(ByVal lbox As System.Windows.Forms.ListBox)
    On Error Resume Next

    ' With nothing selected no item is removed, rather than clearing the list.
    If lbox.SelectedItems.Count > 0 Then
        Dim i As Integer
        ' Walks backwards so that RemoveAt does not shift the indexes still to be visited.
        For i = lbox.Items.Count - 1 To 0 Step -1
            If Not lbox.SelectedItems.Contains(lbox.Items(i)) Then
                lbox.Items.RemoveAt(i)
            End If
        Next
    End If

End Sub

#End Region

#Region "删除所有"

Public Shared Sub RemoveAll(ByVal lbox As System.Windows.Forms.ListBox)
    On Error Resume Next

    Dim i As Integer
    For i = 0 To lbox.Items.Count - 1
        ' Count is read once when the loop starts, and index 0 is removed that many times.
        lbox.Items.RemoveAt(0)
    Next
End Sub

#End Region

#Region "全选"

Public Shared Sub SelectAll(ByVal lbox As System.Windows.Forms.ListBox)
    On Error Resume Next

    Dim i As Integer
    For i = 0 To lbox.Items.Count - 1
        ' In a single-selection box only the last item stays selected. SelectionMode.None makes
        ' SetSelected raise, and the error is skipped.
        lbox.SetSelected(i, True)
    Next
End Sub

#End Region

#Region "全不选"

Public Shared Sub UnSelectAll(ByVal lbox As System.Windows.Forms.ListBox)
    On Error Resume Next

    Dim i As Integer
    For i = 0 To lbox.Items.Count - 1
        lbox.SetSelected(i, False)
    Next
End Sub

#End Region

#Region "反选"

Public Shared Sub SelectOppsite(ByVal lbox As System.Windows.Forms.ListBox)
    On Error Resume Next

    Dim i As Integer
    For i = 0 To lbox.Items.Count - 1
        lbox.SetSelected(i, Not lbox.GetSelected(i))
    Next
End Sub

#End Region

#Region "允许拖拽添加文件"

    Public Shared Sub EnableDragFile(lbox As ListBox)
        lbox.AllowDrop = True
        ' Each call adds the handlers again, so calling twice on one box adds each dropped file
        ' twice.
        AddHandler lbox.DragEnter, AddressOf ListBoxHelper.DragOnDragEnter
        AddHandler lbox.DragOver, AddressOf ListBoxHelper.DragOnDragOver
        AddHandler lbox.DragDrop, AddressOf ListBoxHelper.DragOnDragDrop
    End Sub

    Private Shared Sub DragOnDragEnter(sender As Object, e As DragEventArgs)
        ' Any drag is accepted here, and non-file data is filtered out only at drop time.
        e.Effect = DragDropEffects.All
    End Sub

    Private Shared Sub DragOnDragOver(sender As Object, e As DragEventArgs)
        e.Effect = DragDropEffects.All
    End Sub

    Private Shared Sub DragOnDragDrop(sender As Object, e As DragEventArgs)
        On Error Resume Next
        Dim lb = CType(sender, ListBox)

        ' Only file-drop data is used. Paths are appended in drop order with no check for
        ' duplicates.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim fs As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For Each fn In fs
                lb.Items.Add(fn)
            Next
        End If
    End Sub
#End Region
End Class
End Namespace
