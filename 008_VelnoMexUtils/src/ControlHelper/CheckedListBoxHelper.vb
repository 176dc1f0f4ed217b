' Static routines that set or read the check state of each CheckedListBox item in turn. They force
' a single checked item, check or uncheck all items, invert the checks, and collect checked items
' or indexes. Every routine runs under On Error Resume Next, so a failing statement is skipped
' instead of raised.
Imports System.Collections.Generic
Imports System.Windows.Forms

Namespace VelnoMex.Utils.ControlHelper
Public Class CheckedListBoxHelper

#Region "选择只允许一项时，被选择一项选择其他项，其他项全部自动变为非选择"

    '选择只允许一项时，被选择一项选择其他项，其他项全部自动变为非选择
    Public Shared Sub SelectOneOnly(ByVal cklb As CheckedListBox, ByVal idx As Integer)
        ' If idx lies outside 0 to Count-1, every item ends up unchecked.
        On Error Resume Next
        Dim i As Integer
        For i = 0 To cklb.Items.Count - 1
            If i <> idx Then
                cklb.SetItemCheckState(i, CheckState.Unchecked)
            Else
                cklb.SetItemCheckState(i, CheckState.Checked)
            End If
        Next
    End Sub
#End Region

#Region "全选"

    Public Shared Sub SelectAll(ByVal cklb As CheckedListBox, ByVal bSelected As Boolean)
        On Error Resume Next
        Dim i As Integer
        For i = 0 To cklb.Items.Count - 1
            If bSelected Then
                cklb.SetItemCheckState(i, CheckState.Checked)
            Else
                cklb.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub

#End Region

#Region "反选"

    Public Shared Sub SelectOther(ByVal cklb As CheckedListBox)
        On Error Resume Next
        Dim i As Integer
        For i = 0 To cklb.Items.Count - 1
            ' GetItemChecked treats Indeterminate as checked, so such items become Unchecked.
            If Not cklb.GetItemChecked(i) Then
                cklb.SetItemCheckState(i, CheckState.Checked)
            Else
                cklb.SetItemCheckState(i, CheckState.Unchecked)
            End If
        Next
    End Sub

#End Region

#Region "获取选中"

    Public Shared Function GetSelectedList(ByVal cklb As CheckedListBox) As List(Of String)
        On Error Resume Next
        Dim o As New List(Of String)
        Dim i As Integer
        For i = 0 To cklb.Items.Count - 1
            If cklb.GetItemChecked(i) Then
                ' Each item is converted to String on Add. An item that cannot convert is skipped
                ' through Resume Next.
                o.Add(cklb.Items(i))
            End If
        Next
        Return o
    End Function

    Public Shared Function GetSelectedIndexList(ByVal cklb As CheckedListBox) As List(Of Integer)
        On Error Resume Next
        Dim o As New List(Of Integer)
        Dim i As Integer
        For i = 0 To cklb.Items.Count - 1
            If cklb.GetItemChecked(i) Then
                ' Indexes are collected in ascending order.
                o.Add(i)
            End If
        Next
        Return o
    End Function

#End Region


End Class
End Namespace
