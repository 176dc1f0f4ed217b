' Lets the user build a list of spreadsheet-type files by dialog or drag and drop, tick which ones
' to use and pick a current one, and exposes the results through properties, GetCurrentFile and
' events. Full paths live in _lstFiles, while ckLBoxBook shows either the full path or only the
' file name. The two are kept in step by index, so item i stands for _lstFiles(i). New paths enter
' _lstFiles only through AddLstFiles, and removals touch both collections at the same index.
' Refreshing drops paths that no longer exist on disk and can rebuild the shown text after the
' full-name toggle changes.
Imports VelnoMex.Utils
Imports VelnoMex.Utils.ControlHelper

Public Class FilesSelect
    Public Delegate Sub CurrentFileChangedEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub FilesSelectedChangedEventHandler(sender As Object, e As System.Windows.Forms.ItemCheckEventArgs)

    ''' <summary>
    ''' 文件多选改变时发生
    ''' </summary>
    Public Event WbsSelectedChanged As FilesSelectedChangedEventHandler
    ''' <summary>
    ''' 当前文件变更时
    ''' </summary>
    Public Event SelectedWbChanged As CurrentFileChangedEventHandler
    Public Event RefleshList(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Holds full paths in display order; because index i matches item i of ckLBoxBook, the
    ''' selection and current-file lookups can map list positions back to paths.
    ''' </summary>
    Private _lstFiles As List(Of String) = New List(Of String)
    ''' <summary>
    ''' 共用列表
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ListFile As List(Of String)
        Get
            ' Returns the same list the control uses, not a copy.
            Return _lstFiles
        End Get
        Set(value As List(Of String))
            '初始化一部分控件
            If value IsNot Nothing Then
                ' A Nothing value leaves both the list and the items unchanged, and only the count
                ' label is rewritten; new entries arrive ticked, and AddLstFiles drops duplicates
                ' inside value.
                _lstFiles.Clear()
                ckLBoxBook.Items.Clear()
                AddLstFiles(value)
            End If
            TslblCount.Text = ckLBoxBook.Items.Count.ToString & "个文件"

        End Set
    End Property

    ''' <summary>
    ''' 选中的文件
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ListSelectFile As List(Of String)
        Get
            ' Walks the items by index and returns the full paths of the ticked ones in list
            ' order; with nothing ticked, it returns an empty list.
            Dim lst As New List(Of String)
            For i As Integer = 0 To ckLBoxBook.Items.Count - 1
                If ckLBoxBook.GetItemChecked(i) Then
                    lst.Add(_lstFiles(i))
                End If
            Next
            Return lst
        End Get
        Set(value As List(Of String))
            '初始化一部分控件
            If value IsNot Nothing Then
                For i As Integer = 0 To ckLBoxBook.Items.Count - 1
                    ' Ticks each item whose full path is in value and unticks the rest; paths in
                    ' value that are not in the list are ignored, and matching is by exact string.
                    ckLBoxBook.SetItemChecked(i, value.Contains(_lstFiles(i)))
                Next
            End If
            TslblCount.Text = ckLBoxBook.Items.Count.ToString & "个文件"
        End Set
    End Property

    ''' <summary>
    ''' 添加列表
    ''' </summary>
    ''' <param name="lst"></param>
    Private Sub AddLstFiles(lst As List(Of String))
        For Each f As String In lst
            ' Skips paths already held, so the same path added twice keeps one entry and the list
            ' and the items stay the same length.
            If _lstFiles.Contains(f) Then Continue For
            _lstFiles.Add(f)
            ' Only the shown text is shortened; _lstFiles keeps the full path.
            If tsBtnFullname.Checked = False Then
                f = IO.Path.GetFileName(f)
            End If
            ckLBoxBook.Items.Add(f, True)
        Next
    End Sub


    Private Sub FilesSelect_SizeChanged(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Sub InitData()
        ckLBoxBook.Items.Clear()
        _lstFiles.Clear()
        Me.TslblCount.Text = "0 个文件"
        btnAdd.Visible = ckLBoxBook.Items.Count = 0
    End Sub
    Public Sub RefleshData(Optional isFull As Boolean = False)

        '刷新文件
        For i As Integer = _lstFiles.Count - 1 To 0 Step -1
            ' Runs from the end so RemoveAt does not shift entries not yet visited; e.g. with A,
            ' B, C and B gone from disk, i=2 keeps C, i=1 removes B from both collections, and i=0
            ' keeps A.
            If IO.File.Exists(_lstFiles(i)) = False Then
                _lstFiles.RemoveAt(i)
                ckLBoxBook.Items.RemoveAt(i)
            End If
        Next

        '全刷新
        If isFull Then
            ' The ticked paths are read before Clear because clearing the items loses their check
            ' state; each path is then re-added with its old tick and the text the toggle now
            ' calls for.
            Dim lstChange = ListSelectFile
            ckLBoxBook.Items.Clear()
            For Each f As String In _lstFiles
                Dim _isCheck = lstChange.Contains(f)
                If tsBtnFullname.Checked = False Then
                    f = IO.Path.GetFileName(f)
                End If
                ckLBoxBook.Items.Add(f, _isCheck)
            Next
        End If
        TslblCount.Text = ckLBoxBook.Items.Count.ToString & "个文件"
        btnAdd.Visible = ckLBoxBook.Items.Count = 0
        ' The toggle shows the parent_node image while full names are shown and the fullName image
        ' otherwise.
        tsBtnFullname.Image = If(tsBtnFullname.Checked, My.Resources.VelnoMex_Mini.parent_node, My.Resources.VelnoMex_Mini.fullName)
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click, TsbtnOpenFile.Click, 添加文件ToolStripMenuItem.Click
        Dim ofile As New OpenFileDialog
        With ofile
            .Title = "选择文件" : .Filter = "Excel|*.xlsx;*.xlsm;*.csl;*.xls;*.et;*.dbf|All File(*.*)|*.*"
            .Multiselect = True
            If .ShowDialog = DialogResult.OK Then
                Dim lst = .FileNames.ToList
                ' FileNames gives full paths, and AddFiles filters them before they are added.
                AddFiles(lst)
                btnAdd.Visible = ckLBoxBook.Items.Count = 0
            End If
        End With
    End Sub
    ''' <summary>
    ''' 添加文件
    ''' </summary>
    ''' <param name="lst"></param>
    Private Sub AddFiles(lst As List(Of String))
        ' Walks backward because it removes from lst while looping; the caller's list is changed
        ' in place.
        For i As Integer = lst.Count - 1 To 0 Step -1
            ' The length check keeps Substring(0, 2) from failing on one-character names; e.g.
            ' "~$a.xlsx" is dropped, while "a" is kept.
            If IO.Path.GetFileName(lst(i)).Length > 1 Then
                If (IO.Path.GetFileName(lst(i)).Substring(0, 2) = "~$") Then
                    lst.RemoveAt(i) : Continue For
                End If
            End If

            If _lstFiles.Contains(lst(i)) Then
                lst.RemoveAt(i) : Continue For
            End If
        Next
        AddLstFiles(lst)
        TslblCount.Text = ckLBoxBook.Items.Count.ToString & "个文件"
    End Sub

    Private Sub TsbtnCheckAll_Click(sender As Object, e As EventArgs) Handles TsbtnCheckAll.Click
        Dim isCheck As Boolean = TsbtnCheckAll.Checked
        ' Passes the toggle's new checked state to CheckedListBoxHelper.SelectAll.
        CheckedListBoxHelper.SelectAll(ckLBoxBook, isCheck)
    End Sub


    Private Sub tsBtnFullname_Click(sender As Object, e As EventArgs) Handles tsBtnFullname.Click
        '全名称
        RefleshData(True)
    End Sub

    Private Sub TsbtnReflesh_Click(sender As Object, e As EventArgs) Handles TsbtnReflesh.Click
        ' The list is pruned before RefleshList is raised, so handlers see only files that still
        ' exist.
        RefleshData()
        RaiseEvent RefleshList(Me, e)
    End Sub

    ''' <summary>
    ''' 当前显示的文件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ckLBoxBook_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ckLBoxBook.SelectedIndexChanged
        RaiseEvent SelectedWbChanged(Me, e)
    End Sub

    Private Sub ckLBoxBook_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ckLBoxBook.ItemCheck
        ' ItemCheck fires before the item's check state changes, so a handler reading
        ' ListSelectFile here gets the old selection; the new state is in e.NewValue.
        RaiseEvent WbsSelectedChanged(Me, e)
    End Sub

    Public Function GetCurrentFile() As String
        ' Returns the full path rather than the shown text, or an empty string when no item is
        ' selected.
        If ckLBoxBook.SelectedIndex < 0 Then Return ""
        Return _lstFiles(ckLBoxBook.SelectedIndex)
    End Function

    ''' <summary>
    ''' 拖拽放置
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ckLBoxBook_DragDrop(sender As Object, e As DragEventArgs) Handles ckLBoxBook.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop, False) Then
            Dim files = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim lst As New List(Of String)
            For Each fileName As String In files
                ' Extensions are matched without regard to case, so ".XLSX" is added too.
                Select Case IO.Path.GetExtension(fileName).ToLowerInvariant()
                    Case ".xls", ".xlsx", ".xlsm", ".et", ".dbf", ".csl"
                        lst.Add(fileName)
                End Select
            Next
            '添加文件
            AddFiles(lst)


            tsBtnFullname.Image = If(tsBtnFullname.Checked, My.Resources.VelnoMex_Mini.parent_node, My.Resources.VelnoMex_Mini.fullName)
        End If
    End Sub

    Private Sub ckLBoxBook_DragEnter(sender As Object, e As DragEventArgs) Handles ckLBoxBook.DragEnter
        ' Allows any drop while dragging over the list; files with other extensions are filtered
        ' out in DragDrop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub ckLBoxBook_DragOver(sender As Object, e As DragEventArgs) Handles ckLBoxBook.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub tgbDelete_Click(sender As Object, e As EventArgs) Handles tgbDelete.Click, 删除文件ToolStripMenuItem.Click
        If ckLBoxBook.SelectedIndex > -1 Then
            ' _lstFiles is trimmed first because removing the item from ckLBoxBook may change
            ' SelectedIndex, so swapping these two lines could remove a different path.
            _lstFiles.RemoveAt(ckLBoxBook.SelectedIndex)
            ckLBoxBook.Items.RemoveAt(ckLBoxBook.SelectedIndex)
            TslblCount.Text = ckLBoxBook.Items.Count.ToString & "个文件"
            btnAdd.Visible = ckLBoxBook.Items.Count = 0
        End If
    End Sub

    Private Sub tgbDeleteAll_Click(sender As Object, e As EventArgs) Handles tgbDeleteAll.Click, 清空列表ToolStripMenuItem.Click
        If ckLBoxBook.Items.Count > 0 Then
            ' Nothing is cleared unless the user answers Yes.
            If CommHelper.MSGTT("是否确定要删除全部文件?", MsgBoxStyle.YesNo, "提示") = MsgBoxResult.Yes Then
                _lstFiles.Clear()
                ckLBoxBook.Items.Clear()
                TslblCount.Text = ckLBoxBook.Items.Count.ToString & "个文件"
                btnAdd.Visible = ckLBoxBook.Items.Count = 0
            End If
        End If
    End Sub
End Class
