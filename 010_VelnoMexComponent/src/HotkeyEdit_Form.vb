' A modal dialog for editing function hotkeys, shown in a ListView whose four columns hold name,
' key text, type label and enable label. The rows are a working copy that Add, edit and delete act
' on. OK converts the rows into HotKey objects in RltDic for the caller to read. Load pauses
' HotKeyManager with StopWatch, and Closing resumes it with RestartWatch. The Chinese constants
' are both display text and the values the code compares rows against, so changing one changes
' both.
Imports System
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.Windows.Forms
Imports VelnoMex.Utils.CommHelper
Friend Class HotkeyEdit_Form
    Inherits MyForm

    Public Property FunctionName As String = ""
    Public Property HotKeyText As String = ""
    Public Property IsEnable As Boolean = False
    Public Property IsSystemHotKey As Boolean = False
    ''' <summary>
    ''' Filled only by OK, keyed by function name, and rebuilt from the rows each time OK is
    ''' pressed.
    ''' </summary>
    Public RltDic As New Dictionary(Of String, HotKey)
    Private Const TYPE_SYSTEM As String = "系统"
    Private Const TYPE_UDF As String = "自定义"
    Private Const ENABLE_TRUE As String = "已启用"
    Private Const ENABLE_FALSE As String = "已停止"

    Private Sub EditHotkey_Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        On Error Resume Next

        UserFormSettingMag.SetExclude(Me)

        lblFunName.Text = FunctionName
        tbHotKeyText.Text = HotKeyText
        IsSystemHotKey = HotKeyManager.IsSystemHotKey(FunctionName)
        lblType.Text = If(IsSystemHotKey, TYPE_SYSTEM, TYPE_UDF)
        ' Custom hotkeys are forced on, which matches the rule in ButtonAdd_Click that a custom
        ' entry may not be disabled.
        If Not IsSystemHotKey Then IsEnable = True
        ckEnable.Checked = IsEnable

        ' The caption shows adding or editing depending on whether HotKeyManager already holds a
        ' hotkey for FunctionName.
        If Not HotKeyManager.HasHotKey(FunctionName) Then
            ButtonAdd.Text = "添加"
            GroupEdit.Text = "添加快捷键"
        Else
            ButtonAdd.Text = "确认修改"
            GroupEdit.Text = "编辑选中"
        End If

        ' Paired with RestartWatch in the Closing handler; removing either call leaves
        ' HotKeyManager paused or restarted unevenly.
        HotKeyManager.StopWatch()
        InitLv()
    End Sub

    Private Sub EditHotkey_Form_Closing(sender As Object, e As EventArgs) Handles Me.Closing
        HotKeyManager.RestartWatch()
    End Sub

    Private Sub InitLv()
        LvFun.Columns.Add("功能", 200)
        LvFun.Columns.Add("快捷键", 140)
        LvFun.Columns.Add("类型", 80)
        LvFun.Columns.Add("启用状态", 80)
        LvFun.GridLines = True
        LvFun.FullRowSelect = True
        LvFun.HeaderStyle = ColumnHeaderStyle.Nonclickable
        LvFun.Items.Clear()
        ShowFunctionHotKey(HotKeyManager.GetHotKeyList())
    End Sub

    Private Sub ShowFunctionHotKey(hotkeys As List(Of HotKey))
        Dim i As Integer
        For i = 0 To hotkeys.Count - 1
            Dim kcStr As String = KeyCombine.ToText(hotkeys(i).kc)
            Dim typeStr As String = If(hotkeys(i).isSystemHotKey, TYPE_SYSTEM, TYPE_UDF)
            Dim enableStr As String = If(hotkeys(i).isEnable, ENABLE_TRUE, ENABLE_FALSE)
            ' Hotkeys whose combination renders to an empty string are left out of the list, so OK
            ' never returns them in RltDic.
            If kcStr <> "" Then
                Dim lv1 As New ListViewItem(New String() {hotkeys(i).name, kcStr, typeStr, enableStr})
                LvFun.Items.Add(lv1)
            End If
        Next
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        On Error Resume Next

        ' Cleared first so that pressing OK again, after a rejected save, does not keep entries
        ' from the earlier attempt.
        Me.RltDic.Clear()

        For Each lvi As ListViewItem In LvFun.Items
            Dim fn As String = lvi.Text
            Dim kcStr As String = lvi.SubItems(1).Text
            Dim enableStr As String = lvi.SubItems(3).Text

            Dim hot As New HotKey
            hot.name = lvi.Text
            hot.isEnable = (enableStr = ENABLE_TRUE)
            ' Round-tripping the row text through FromText and then ToText below makes the
            ' duplicate test compare normalised text rather than raw cell text.
            hot.kc = KeyCombine.FromText(kcStr)
            RltDic.Add(fn, hot)
        Next

        Dim kcdic As New Dictionary(Of String, String)
        For Each elt As KeyValuePair(Of String, HotKey) In Me.RltDic
            Dim kcStr As String = KeyCombine.ToText(elt.Value.kc)
            ' For example, two rows that both hold the same combination text give the same key
            ' here, so the save is refused.
            If kcdic.ContainsKey(kcStr) Then
                MSGTT("无法保存。不允许存在相同的快捷键：" & kcStr, MsgBoxStyle.OkOnly, "工具箱")
                ' Leaving without setting DialogResult keeps the dialog open so the user can
                ' correct the rows.
                Exit Sub
            End If
            kcdic.Add(kcStr, "")
        Next

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub TextBoxHotKeyText_KeyDown(sender As Object, e As KeyEventArgs) Handles tbHotKeyText.KeyDown
        Dim kc As New KeyCombine
        kc.isControl = e.Control
        kc.isShift = e.Shift
        kc.isAlt = e.Alt
        kc.nkey = e.KeyValue
        ' Key presses that KeyCombine.IsValid rejects leave the current text unchanged.
        If Not kc.IsValid Then Exit Sub
        Me.tbHotKeyText.Text = KeyCombine.ToText(kc)
    End Sub

    Private Sub TextBoxHotKeyText_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tbHotKeyText.KeyPress
        ' Marking every character as handled stops typed characters from being added, so the box
        ' only ever shows text produced by KeyCombine.ToText.
        e.Handled = True
    End Sub

    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs) Handles ButtonAdd.Click

        Dim fn As String = lblFunName.Text
        Dim kcStr As String = tbHotKeyText.Text.Trim
        Dim enable As Boolean = ckEnable.Checked
        Dim enableStr As String = If(enable, ENABLE_TRUE, ENABLE_FALSE)
        Dim lvi As ListViewItem

        If fn = "" Then
            MSGTT("请先选择一个功能", MsgBoxStyle.OkOnly, "工具箱")
            Exit Sub
        End If

        If kcStr = "" Then
            MSGTT("请先设置快捷键", MsgBoxStyle.OkOnly, "工具箱")
            Exit Sub
        End If

        For Each lvi In LvFun.Items
            '同样的快捷键
            If lvi.Text <> fn And kcStr = lvi.SubItems(1).Text Then
                MSGTT("已存在该快捷键", MsgBoxStyle.OkOnly, "工具箱")
                Exit Sub
            End If
        Next

        '快捷键不存在时需要添加，否则为修改
        Dim bUpdate As Boolean = False
        For Each objLvItem As ListViewItem In LvFun.Items
            If objLvItem.Text = fn Then
                ' The custom-type test reads the row's type column, so an existing system row may
                ' be saved disabled.
                If objLvItem.SubItems(2).Text = TYPE_UDF And enableStr = ENABLE_FALSE Then
                    MSGTT("自定义快捷键必须保持开启状态", MsgBoxStyle.OkOnly, "工具箱")
                    Exit Sub
                End If
                objLvItem.SubItems(1).Text = kcStr
                objLvItem.SubItems(3).Text = enableStr
                bUpdate = True
                Exit For
            End If
        Next

        ' No row matched fn, so a new row is created, and it is always typed as custom.
        If Not bUpdate Then

            '检查自定义热键是否超过最大允许的值
            Dim count As Integer = Me.GetUdfCount()
            ' The limit counts custom rows currently in the list, including any added in this
            ' session, not what HotKeyManager holds.
            If (count >= 10) Then
                MSGTT("自定义快捷键最多只能设置10个", MsgBoxStyle.OkOnly, "工具箱")
                Exit Sub
            End If

            If Not enable Then
                MSGTT("自定义快捷键必须保持开启状态", MsgBoxStyle.OkOnly, "工具箱")
                Exit Sub
            End If

            Dim lv1 As New ListViewItem(New String() {fn, kcStr, TYPE_UDF, enableStr})
            LvFun.Items.Add(lv1)

        End If

    End Sub

    '自定义快捷键的个数
    Private Function GetUdfCount() As Integer
        Dim c As Integer = 0
        For Each objLvItem As ListViewItem In LvFun.Items
            If objLvItem.SubItems(2).Text = TYPE_UDF Then
                c = c + 1
            End If
        Next
        Return c
    End Function

    Private Sub 删除此项ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除此项ToolStripMenuItem.Click
        If LvFun.SelectedItems.Count > 0 And LvFun.Items.Count > 0 Then
            Dim tmpLvi As ListViewItem
            tmpLvi = LvFun.SelectedItems(0)
            ' System rows can only be changed, so the editor fields stay as they are when deletion
            ' is refused.
            If tmpLvi.SubItems(2).Text = TYPE_SYSTEM Then
                MSGTT("系统热键只能更改，无法删除", MsgBoxStyle.OkOnly, "工具箱")
                Exit Sub
            End If
            tmpLvi.Remove()
            ' After a removal the editor is cleared, because it may still show the deleted row.
            lblFunName.Text = ""
            tbHotKeyText.Text = ""
            lblType.Text = ""
            ckEnable.Checked = False
            ButtonAdd.Text = "确认修改"
            GroupEdit.Text = "编辑选中"
        End If
    End Sub

    Private Sub 删除全部ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 删除全部ToolStripMenuItem.Click

        If LvFun.Items.Count > 0 Then
            For Each objLvItem As ListViewItem In LvFun.Items
                ' Only rows labelled TYPE_UDF are removed, and system rows stay.
                If objLvItem.SubItems(2).Text = TYPE_UDF Then
                    objLvItem.Remove()
                End If
            Next
            lblFunName.Text = ""
            tbHotKeyText.Text = ""
            lblType.Text = ""
            ckEnable.Checked = False
            ButtonAdd.Text = "确认修改"
            GroupEdit.Text = "编辑选中"
            MSGTT("已删除全部自定义快捷键", MsgBoxStyle.OkOnly, "工具箱")
        Else
            ' Reached only when the list has no rows at all. A list holding only system rows takes
            ' the branch above instead.
            MSGTT("未发现自定义快捷键", MsgBoxStyle.OkOnly, "工具箱")
        End If
    End Sub

    Private Sub ListView2_MouseClick(sender As Object, e As EventArgs) Handles LvFun.MouseClick

        If LvFun.SelectedItems.Count <= 0 Then
            Exit Sub
        End If

        Dim tmpLvi As ListViewItem = LvFun.SelectedItems(0)
        Dim fn As String = tmpLvi.SubItems(0).Text
        lblFunName.Text = fn
        tbHotKeyText.Text = tmpLvi.SubItems(1).Text
        ckEnable.Checked = (tmpLvi.SubItems(3).Text = ENABLE_TRUE)
        ' The type label comes from HotKeyManager rather than from the row's type column, so a row
        ' added in this session shows as custom only if the manager does not report the name as a
        ' system hotkey.
        IsSystemHotKey = HotKeyManager.IsSystemHotKey(fn)
        lblType.Text = If(IsSystemHotKey, TYPE_SYSTEM, TYPE_UDF)
        ButtonAdd.Text = "确认修改"
        GroupEdit.Text = "编辑选中"

    End Sub

End Class
