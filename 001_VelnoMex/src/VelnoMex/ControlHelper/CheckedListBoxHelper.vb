' Shared helpers that change or read the check states of a CheckedListBox in bulk. Each routine
' walks the items by index from 0 to Count - 1 and keeps no state of its own, so the routines can
' be called in any order. Every routine runs under On Error Resume Next, so a failing step is
' skipped and the loop carries on.
Namespace VelnoMex.ControlHelper

Public Class CheckedListBoxHelper
    '只允许选中一个
    Public Shared Sub SelectOneOnly(cklb As CheckedListBox, idx As Integer)
        On Error Resume Next
        Dim n As Integer
        For n = 0 To cklb.Items.Count - 1
            If n <> idx Then
                cklb.SetItemCheckState(n, CheckState.Unchecked)
            End If
        Next
    End Sub

    Public Shared Function GetSelectedList(cklb As CheckedListBox) As List(Of String)
        On Error Resume Next
        ' The function name serves as the return variable, so checked items are added straight to
        ' the result, in list order, each converted with CStr.
        GetSelectedList = New List(Of String)
        Dim idx As Integer
        For idx = 0 To cklb.Items.Count - 1
            If cklb.GetItemChecked(idx) = True Then GetSelectedList.Add(CStr(cklb.Items(idx)))
        Next
    End Function

    Public Shared Function SelectAll(cklb As CheckedListBox) As Boolean
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To cklb.Items.Count - 1
            cklb.SetItemCheckState(idx, CheckState.Checked)
        Next
        Return True
    End Function

    Public Shared Function UnSelectAll(cklb As CheckedListBox) As Boolean
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To cklb.Items.Count - 1
            cklb.SetItemCheckState(idx, CheckState.Unchecked)
        Next
        Return True
    End Function

    Public Shared Function SelectOpposite(cklb As CheckedListBox) As Boolean
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To cklb.Items.Count - 1
            If cklb.GetItemChecked(idx) = True Then
                cklb.SetItemCheckState(idx, CheckState.Unchecked)
            Else
                cklb.SetItemCheckState(idx, CheckState.Checked)
            End If
        Next
        Return True
    End Function

    Public Shared Function DeleteSelect(cklb As CheckedListBox) As Boolean
        On Error Resume Next
        Dim o As Object
        For Each o In cklb.SelectedItems
            cklb.Items.Remove(o)
        Next
        Return True
    End Function
End Class

End Namespace
