' Lets the user view and reassign keyboard shortcuts for functions in a dialog whose list view
' holds the working state. On load it pauses hotkey watching, fills the list from
' HotKeyManagr.GetHotKeyList and puts the ActName and ActMethod values into the editor fields. Key
' capture, Add, row clicks and the two delete menu items all edit list rows. The third column's
' text decides whether a row may be removed. OK copies the rows into HotKeyTexts, rejects repeated
' key texts, and only then closes with DialogResult.OK.
Imports VelnoMex.Component
Class HotKeyInput
    Property ActName As String = ""
    Property ActMethod As String = ""
    ''' <summary>
    ''' Filled only when OK is clicked: maps each row's function name (column 0) to its key text
    ''' (column 1).
    ''' </summary>
    Public HotKeyTexts As New Dictionary(Of String, String)

    Private Sub form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failing step below is skipped, so the form still opens even if settings or the
        ' hotkey list cannot be loaded.
        On Error Resume Next
        VelnoMex.Component.UserFormSettingMag.SetExclude(Me)
        lblFunName.Text = ActName
        tbHotKeyText.Text = ActMethod

        ' Watching stays paused while the dialog is open, so pressing a shortcut here is not
        ' caught by the running hotkeys. Form_Closing restarts it.
        VelnoMex.Component.HotKeyManagr.StopWatch()
        InitHotKeyList()
    End Sub

    Private Sub Form_Closing(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closing
        ' Watching restarts only if HotKeyManagr reports a running hotkey, whichever button closed
        ' the dialog.
        If VelnoMex.Component.HotKeyManagr.HasHotKeyRunning Then
            VelnoMex.Component.HotKeyManagr.RestartWatch()
        End If
    End Sub

    Private Sub InitHotKeyList()
        ' The removability texts 可移除 and 不可移除 in the third column are compared literally by the
        ' count and delete handlers, so they must match exactly.
        LvFun.Columns.Add($"功能", 200)
        LvFun.Columns.Add($"键值", 180)
        LvFun.Columns.Add($"常驻", 80)
        LvFun.GridLines = True
        LvFun.FullRowSelect = True
        LvFun.HeaderStyle = ColumnHeaderStyle.Nonclickable


        LvFun.Items.Clear()
        Dim hotkeyList As List(Of VelnoMex.Component.HotKey) = VelnoMex.Component.HotKeyManagr.GetHotKeyList
        FillHotKeys(hotkeyList)
    End Sub

    Private Sub FillHotKeys(ByVal hotkeys As List(Of VelnoMex.Component.HotKey))
        Dim loop1 As Integer
        For loop1 = 0 To hotkeys.Count - 1
            Dim keyText As String = VelnoMex.Component.KeyCombine.ToText(hotkeys(loop1).kc)
            Dim removeText As String = If(hotkeys(loop1).isRemoveAble, $"可移除", $"不可移除")
            ' Entries whose key combination gives empty text are not listed, so OK leaves them out
            ' of HotKeyTexts.
            If keyText <> "" Then
                Dim item As New ListViewItem(New String() {hotkeys(loop1).name, keyText, removeText})
                LvFun.Items.Add(item)
            End If
        Next

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' If two rows share a function name, Dictionary.Add throws on the second. The error is
        ' resumed past, so only the first row's key text is kept.
        On Error Resume Next
        Me.HotKeyTexts.Clear()

        Dim loop1 As IEnumerator = LvFun.Items.GetEnumerator
        While loop1.MoveNext
            Dim lvItem As ListViewItem = loop1.Current
            Dim key As String = lvItem.Text
            Dim value As String = lvItem.SubItems(1).Text
            Me.HotKeyTexts.Add(key, value)
        End While

        '快捷键查重
        Dim result As New Dictionary(Of String, String)
        ' Key texts become keys of result, so a repeat is found on insert. For example, A=Ctrl+F1
        ' then B=Ctrl+F1: B's value is already present, so the warning shows and DialogResult
        ' stays unset, leaving the dialog open.
        Dim keyEnum As Dictionary(Of String, String).Enumerator = Me.HotKeyTexts.GetEnumerator
        Do While keyEnum.MoveNext
            Dim pair As KeyValuePair(Of String, String) = keyEnum.Current
            If result.ContainsKey(pair.Value) Then
                VelnoMex.Utils.CommHelper.MSGTT($"快捷键重复！" & pair.Value, MsgBoxStyle.OkOnly, "提示")
                Exit Sub
            Else
                result.Add(pair.Value, "")
            End If
        Loop
        keyEnum.Dispose()

        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub tbHotKeyText_KeyDown(sender As Object, e As KeyEventArgs) Handles tbHotKeyText.KeyDown
        ' Builds the combination from the modifier flags plus the pressed key's value. An invalid
        ' combination leaves the previous text unchanged.
        Dim kc As New VelnoMex.Component.KeyCombine
        kc.isControl = e.Control
        kc.isShift = e.Shift
        kc.isAlt = e.Alt
        kc.nkey = e.KeyValue

        If kc.IsValid = False Then Exit Sub

        tbHotKeyText.Text = VelnoMex.Component.KeyCombine.ToText(kc)
    End Sub

    Private Sub tbHotKeyText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbHotKeyText.KeyPress
        ' Swallows typed characters, so the box only ever shows text set by KeyDown or by code.
        e.Handled = True
    End Sub

    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click
        Dim tbFunName As String = lblFunName.Text
        Dim tbHKText As String = tbHotKeyText.Text.Trim
        ' lblFunName is empty after a delete until a row is clicked again.
        If tbFunName = "" Then VelnoMex.Utils.CommHelper.MSGTT($"请选择功能", MsgBoxStyle.OkOnly, "提示"): Exit Sub
        If tbHKText = "" Then VelnoMex.Utils.CommHelper.MSGTT($"请输入快捷键", MsgBoxStyle.OkOnly, "提示"): Exit Sub

        Dim loop2 As IEnumerator = LvFun.Items.GetEnumerator
        While loop2.MoveNext
            Dim lvItem As ListViewItem = loop2.Current
            '如果是当前项则跳过查重
            If lvItem.Text <> tbFunName And tbHKText = lvItem.SubItems(1).Text Then
                VelnoMex.Utils.CommHelper.MSGTT($"快捷键已在其他功能存在", MsgBoxStyle.OkOnly, "提示")
                Exit Sub
            End If
        End While

        ' An existing row for the function is updated in place. This path is not limited by the
        ' count check.
        Dim found As Boolean = False
        Dim loop1 As IEnumerator = LvFun.Items.GetEnumerator
        While loop1.MoveNext
            Dim lvItem As ListViewItem = loop1.Current
            If lvItem.Text = tbFunName Then
                lvItem.SubItems(1).Text = tbHKText
                found = True
                Exit While
            End If
        End While

        If found = False Then
            ' The limit applies only to new rows and counts removable rows alone. With 10
            ' removable rows, a new function is refused, but reassigning one of those 10 still
            ' succeeds.
            Dim n As Integer = getRemoveAbleHotKeyCount()
            If n >= 10 Then
                VelnoMex.Utils.CommHelper.MSGTT($"快捷键数量已满10个，需要删除后才能添加", MsgBoxStyle.OkOnly, "提示")
                Exit Sub
            End If

            ' Rows added here are always marked removable.
            Dim item As New ListViewItem(New String() {tbFunName, tbHKText, $"可移除"})
            LvFun.Items.Add(item)
        End If
    End Sub

    Private Function getRemoveAbleHotKeyCount() As Integer
        Dim n As Integer = 0
        Dim loop2 As IEnumerator = LvFun.Items.GetEnumerator
        While loop2.MoveNext
            Dim lvItem As ListViewItem = loop2.Current
            If lvItem.SubItems(2).Text = $"可移除" Then
                n += 1
            End If
        End While
        Return n
    End Function

    Private Sub 删除此项ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除此项ToolStripMenuItem.Click
        If LvFun.SelectedItems.Count > 0 And LvFun.Items.Count > 0 Then
            Dim selitem As System.Windows.Forms.ListViewItem = LvFun.SelectedItems(0)
            ' Only the first selected row is considered. Rows marked 不可移除 are kept and a notice is
            ' shown.
            If selitem.SubItems(2).Text = $"不可移除" Then
                VelnoMex.Utils.CommHelper.MSGTT($"该项不可移除", MsgBoxStyle.OkOnly, "提示")
                Exit Sub
            End If

            selitem.Remove()
            ' Clears the editor so Add does not target the deleted function.
            lblFunName.Text = ""
            tbHotKeyText.Text = ""
        End If
    End Sub

    Private Sub LvFun_MouseClick(sender As Object, e As MouseEventArgs) Handles LvFun.MouseClick
        If LvFun.SelectedItems.Count > 0 Then
            Dim selitem2 As System.Windows.Forms.ListViewItem = LvFun.SelectedItems(0)
            ' Loads the clicked row into the editor, so a following Add updates that row's key
            ' text.
            lblFunName.Text = selitem2.SubItems(0).Text
            tbHotKeyText.Text = selitem2.SubItems(1).Text
        End If
    End Sub

    Private Sub 删除全部ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除全部ToolStripMenuItem.Click
        If LvFun.Items.Count > 0 Then
            Dim loop1 As IEnumerator = LvFun.Items.GetEnumerator
            While loop1.MoveNext
                Dim lvItem As ListViewItem = loop1.Current
                ' Rows marked 不可移除 are left in place. The completion message is shown whenever the
                ' list was not empty.
                If lvItem.SubItems(2).Text = $"可移除" Then
                    lvItem.Remove()
                End If
            End While
            lblFunName.Text = ""
            tbHotKeyText.Text = ""

            VelnoMex.Utils.CommHelper.MSGTT($"已删除全部可移除的快捷键", MsgBoxStyle.OkOnly, "提示")
        Else
            VelnoMex.Utils.CommHelper.MSGTT($"空列表", MsgBoxStyle.OkOnly, "提示")
        End If
    End Sub
End Class
