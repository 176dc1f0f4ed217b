' Lets the user browse the entries read through WordSheetNameConfiger, edit each entry's
' SheetNameMap as key/value rows in a grid, and delete entries. All entries live in
' WordSheetNameList. Selecting a single name looks up its entry and fills the grid, and FillData
' records that name in CurrentRunsheetName, which saving needs. Saving checks the grid, rebuilds
' that entry's map and writes the whole list back. Deleting removes entries by name, writes the
' list and rebuilds the name view. Every method resumes past errors, so only the checks of Err
' after SaveConfig report a failure.
Namespace VelnoMex
Public Class WordSheetNameMag_Form
    ''' <summary>
    ''' Save and delete write this entire list back, and ListView1's item texts are matched against
    ''' its name fields.
    ''' </summary>
    Private WordSheetNameList As New List(Of WordSheetNameItem)
    ''' <summary>
    ''' An empty value means no entry is shown, and the save button then refuses to run.
    ''' </summary>
    Private CurrentRunsheetName As String = ""

    Private Sub WordSheetNameMag_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error Resume Next
        ' If ReadConfig raises an error, it is skipped and the view shows whatever the list holds.
        WordSheetNameConfiger.ReadConfig(WordSheetNameList)
        Me.ListView1.Items.Clear()
        For Each x In WordSheetNameList
            Me.ListView1.Items.Add(x.name)
        Next
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        On Error Resume Next
        ' With zero or several names selected, the grid keeps its previous contents.
        If Me.ListView1.SelectedItems.Count = 1 Then
            Dim key As String = Me.ListView1.SelectedItems(0).Text
            Dim item As WordSheetNameItem = GetWordSheetNameItem(key)
            Call FillData(item)
        End If
    End Sub

    ''' <summary>
    ''' The first entry with an exact name match wins, and Nothing comes back when none match.
    ''' </summary>
    Private Function GetWordSheetNameItem(ByVal name As String) As WordSheetNameItem
        On Error Resume Next
        For Each x In Me.WordSheetNameList
            If x.name = name Then
                Return x
            End If
        Next
        Return Nothing
    End Function

    Private Sub FillData(ByVal item As WordSheetNameItem)
        On Error Resume Next
        Me.DataGridView1.Rows.Clear()
        Me.GroupBox3.Text = "关系对"
        ' These are reset before the Nothing check, so an unknown item leaves an empty grid, the
        ' default title and no current name.
        Me.CurrentRunsheetName = ""
        If item Is Nothing Then
            Exit Sub
        End If
        Me.GroupBox3.Text = item.name & "关系对"
        Me.CurrentRunsheetName = item.name
        For Each xx In item.SheetNameMap
            Dim index As Integer = Me.DataGridView1.Rows.Add()
            Me.DataGridView1.Rows(index).Cells(0).Value = xx.Key
            Me.DataGridView1.Rows(index).Cells(1).Value = xx.Value
        Next
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        On Error Resume Next
        If Me.CurrentRunsheetName = "" Then
            Dialogs.MessageDialogs.ShowMsg("错误，模块不正确，无法添加", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "")
            Exit Sub
        End If
        ' This commits a cell that is still being edited, so its value takes part in the check
        ' below.
        Me.DataGridView1.EndEdit()

        For Each item In Me.WordSheetNameList
            If item.name = Me.CurrentRunsheetName Then
                Dim keys As New List(Of String)
                ' This first pass checks every row before the map is touched. A Nothing key or
                ' value, or a repeated key, aborts the save; for example, keys A, B, A stop at the
                ' third row with the map unchanged.
                For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                    If Not Me.DataGridView1.Rows(i).IsNewRow Then
                        If Me.DataGridView1.Rows(i).Cells(0).Value Is Nothing OrElse Me.DataGridView1.Rows(i).Cells(1).Value Is Nothing OrElse keys.Contains(Me.DataGridView1.Rows(i).Cells(0).Value.ToString) Then
                            Dialogs.MessageDialogs.ShowMsg("错误，存在空白或重复的简称，无法保存", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "")
                            Exit Sub
                        End If
                        keys.Add(Me.DataGridView1.Rows(i).Cells(0).Value.ToString)
                    End If
                Next
                ' The map is rebuilt in grid order, and the first pass ensures Add meets no
                ' repeated or Nothing key.
                item.SheetNameMap.Clear()
                For i As Integer = 0 To Me.DataGridView1.Rows.Count - 1
                    If Me.DataGridView1.Rows(i).IsNewRow Then Continue For
                    Dim mapKey As String = Me.DataGridView1.Rows(i).Cells(0).Value.ToString
                    Dim mapValue As String = Me.DataGridView1.Rows(i).Cells(1).Value.ToString
                    item.SheetNameMap.Add(mapKey, mapValue)
                Next
                ' The whole list is written back, not just this section. A failed write is
                ' reported instead of the success message.
                Err.Clear()
                WordSheetNameConfiger.SaveConfig(Me.WordSheetNameList)
                If Err.Number <> 0 Then
                    Dialogs.MessageDialogs.ShowMsg("保存失败：" & Err.Description, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "")
                    Exit Sub
                End If
                Dialogs.MessageDialogs.ShowMsg("保存成功！", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "")
                ' Only the first entry with the current name is updated.
                Exit For
            End If
        Next

    End Sub

    Private Sub 删除选中ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 删除选中ToolStripMenuItem.Click
        On Error Resume Next
        If Me.ListView1.SelectedItems.Count > 0 Then
            For Each item As ListViewItem In Me.ListView1.SelectedItems
                Dim key As String = item.Text
                ' The loop walks backwards so that RemoveAt does not shift entries still to be
                ' checked, and every entry with the selected name is removed.
                For j As Integer = Me.WordSheetNameList.Count - 1 To 0 Step -1
                    If Me.WordSheetNameList(j).name = key Then
                        WordSheetNameList.RemoveAt(j)
                    End If
                Next
            Next
            ' The removals stay in memory even when this write fails.
            Err.Clear()
            WordSheetNameConfiger.SaveConfig(Me.WordSheetNameList)
            If Err.Number <> 0 Then
                Dialogs.MessageDialogs.ShowMsg("删除失败：" & Err.Description, Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "")
            Else
                Dialogs.MessageDialogs.ShowMsg("删除成功！", Microsoft.VisualBasic.MsgBoxStyle.OkOnly, "")
            End If
            ' The view is rebuilt from what remains in the list.
            Me.ListView1.Items.Clear()
            For Each x In Me.WordSheetNameList
                Me.ListView1.Items.Add(x.name)
            Next
        End If
    End Sub

End Class
End Namespace
