''' <summary>
''' 常用路径: the file manager's list of usual folders (FileMag.ReadUsalPaths / WriteUsalPaths): add
''' a folder, remove the selected ones.
''' </summary>
Public Class UsalPathsMag_Form
    Inherits Form
    ''' <summary>
    ''' MultiExtended lets several paths be selected and removed at once.
    ''' </summary>
    Private ReadOnly lst As New ListBox With {.Location = New Point(12, 12), .Size = New Size(400, 200), .SelectionMode = SelectionMode.MultiExtended}

    Public Sub New()
        Text = "常用路径管理"
        ClientSize = New Size(424, 256)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        Dim add As New Button With {.Text = "添加...", .Location = New Point(12, 220)}
        Dim del As New Button With {.Text = "删除", .Location = New Point(95, 220)}
        Dim ok As New Button With {.Text = "确定", .Location = New Point(255, 220)}
        Dim cancel As New Button With {.Text = "取消", .DialogResult = DialogResult.Cancel, .Location = New Point(337, 220)}
        AddHandler add.Click, Sub()
                                  Using dlg As New FolderBrowserDialog
                                      ' A folder already in the list is not added again, but
                                      ' Contains compares exact strings, so a different letter
                                      ' case counts as new. Cancelling the folder dialog adds
                                      ' nothing.
                                      If dlg.ShowDialog() = DialogResult.OK AndAlso Not lst.Items.Contains(dlg.SelectedPath) Then lst.Items.Add(dlg.SelectedPath)
                                  End Using
                              End Sub
        AddHandler del.Click, Sub()
                                  ' Removal runs from the last selected index down, because
                                  ' removing an item shifts the indices after it. For example,
                                  ' with 1 and 3 selected, removing 1 first would move the other
                                  ' item to index 2.
                                  For i = lst.SelectedIndices.Count - 1 To 0 Step -1
                                      lst.Items.RemoveAt(lst.SelectedIndices(i))
                                  Next
                              End Sub
        AddHandler ok.Click, Sub()
                                 ' Only 确定 writes the list, in the order shown; 取消 discards every
                                 ' change.
                                 FileMag.WriteUsalPaths(lst.Items.Cast(Of String).ToList())
                                 DialogResult = DialogResult.OK
                             End Sub
        Controls.AddRange({lst, add, del, ok, cancel})
        CancelButton = cancel
        ' Empty entries from the stored list are not shown, so they are dropped at the next save.
        For Each p In FileMag.ReadUsalPaths()
            If p <> "" Then lst.Items.Add(p)
        Next
    End Sub
End Class
