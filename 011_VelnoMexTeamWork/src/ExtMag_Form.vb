' Manages a dialog for the user's saved list of file extensions. On load it fills a one-column
' ListView from the stored list. Adding, removing selected items and removing everything each
' follow the same steps: change the list, write the whole list back through FileMag, then redraw
' the ListView with UI_Refresh. The OK and Cancel buttons only set DialogResult for the caller.
Imports VelnoMex.Utils

Public Class ExtMag_Form
    Private Sub ExtMag_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ListView1.View = View.Details
        ListView1.Columns.Add("文件扩展名", 250)

        Dim tmplist As List(Of String) = FileMag.ReadUsalExts()
        UI_Refresh(tmplist)
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
    Private Sub 删除全部ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除全部ToolStripMenuItem.Click
        On Error Resume Next
        ' Writing an empty list stores an empty string, which ReadUsalExts reads back as an empty
        ' list rather than one blank entry.
        ListView1.Items.Clear()
        Dim tmplist = New List(Of String)
        Call FileMag.WriteUsalExts(tmplist)
    End Sub
    ''' <summary>
    ''' Rebuilds the ListView from scratch, so it always mirrors exactly the list passed in.
    ''' </summary>
    Public Sub UI_Refresh(lst As List(Of String))
        On Error Resume Next
        ListView1.Items.Clear()
        For Each v As String In lst
            ListView1.Items.Add(v)
        Next

    End Sub
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        On Error Resume Next
        If ListView1.SelectedItems.Count = 0 Then Exit Sub

        ' Removal works on a fresh read of the stored list, not on the ListView rows.
        Dim tmplist As List(Of String) = FileMag.ReadUsalExts()

        For Each lst1 As ListViewItem In ListView1.SelectedItems()
            For Each key1 As String In tmplist
                If key1 = lst1.Text Then
                    ' Exit For is required: removing from tmplist while its For Each is running
                    ' would make the next step of that loop throw. For each selected row, only the
                    ' first matching entry is removed.
                    tmplist.Remove(key1)
                    Exit For
                End If
            Next
        Next
        Call FileMag.WriteUsalExts(tmplist)
        Call UI_Refresh(tmplist)
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim ext As String
        ext = ComboBox1.Text
        ' Only an empty box is rejected; text made only of spaces is still saved.
        If ext.Length = 0 Then
            Call CommHelper.MSGTT("请输入文件扩展名", MsgBoxStyle.OkOnly, "表格工具箱")
            Exit Sub
        End If
        Dim tmplist As List(Of String) = FileMag.ReadUsalExts()
        ' Contains is case-sensitive, so ".xls" and ".XLS" are kept as separate entries.
        If Not tmplist.Contains(ext) Then
            tmplist.Add(ext)
            Call FileMag.WriteUsalExts(tmplist)
            UI_Refresh(tmplist)
        End If
    End Sub


End Class
