' Keeps one shared, id-keyed registry of function hotkeys and system hotkeys, fills it in Init
' from FunctionHotKeyManager and SystemHotKeyManager, and routes presses back to each entry's
' handler. StartWatch builds a hidden HotKeyDispatch_Form from the registry; that form registers
' the keys with Windows and raises ids, which HotKeyIDCallBack maps back to entries. RestartWatch
' closes and rebuilds the form so that registry changes reach Windows. ShowEditHotkeyDialog
' snapshots the registry, applies the dialog's name-keyed result in memory, then persists the
' differences against the snapshot.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.TaskBar
Imports VelnoMex.Utils
Imports Newtonsoft.Json

Public Class HotKeyManager

    ' 注册快捷键的窗体
    Private Shared hotKeyDispatchDlg As HotKeyDispatch_Form = Nothing
    ''' <summary>
    ''' Keyed by id; AddHotKey allocates ids and rejects duplicate names, so names are unique too.
    ''' </summary>
    Private Shared hotkeyDic As New Dictionary(Of Integer, HotKey)
    ''' <summary>
    ''' Last failure text shown to the user; a restart that hits the same failures only logs them.
    ''' </summary>
    Private Shared lastRegisterFailedMessage As String = ""

    ''' <summary>
    ''' Function hotkeys are always added enabled, as non-system entries sharing one handler; system
    ''' hotkeys keep their own flag and handler. A second call adds nothing for names that are
    ''' already present.
    ''' </summary>
    Public Shared Sub Init()
        FunctionHotKeyManager.Init()
        SystemHotKeyManager.Init()
        For Each hk In FunctionHotKeyManager.HotkeyList
            AddHotKey(hk.kc, hk.funName, "", True,
                AddressOf FunctionHotKeyManager.HotKeyMsgHandler, False)
        Next
        For Each hk In SystemHotKeyManager.HotkeyList
            AddHotKey(hk.kc, hk.funName, "", hk.isEnable,
                hk.msgHandler, True)
        Next
    End Sub

    ''' <summary>
    ''' The list is new, but its items are the registry's own objects, so editing them changes the
    ''' registry.
    ''' </summary>
    Public Shared Function GetHotKeyList() As List(Of HotKey)
        Return hotkeyDic.Values.ToList()
    End Function

    ''' <summary>
    ''' Linear scan by name; returns the first match, or Nothing.
    ''' </summary>
    Public Shared Function GetHotKey(name As String) As HotKey
        For Each pair In hotkeyDic
            Dim hk As HotKey = pair.Value
            If (hk.name = name) Then
                Return hk
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' True whenever any entry exists, whether or not it is enabled or registered.
    ''' </summary>
    Public Shared Function HasHotKeyRunning() As Boolean
        If (hotkeyDic.Count > 0) Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function HasHotKey(name As String) As Boolean
        If (GetHotKey(name) IsNot Nothing) Then
            Return True
        End If
        Return False
    End Function

    Public Shared Function IsSystemHotKey(name As String) As Boolean
        Dim hk = GetHotKey(name)
        If hk Is Nothing Then Return False
        Return hk.isSystemHotKey
    End Function

    Public Shared Function IsHotKeyEnable(name As String) As Boolean
        Dim hk = GetHotKey(name)
        If hk Is Nothing Then Return False
        Return hk.isEnable
    End Function

    ''' <summary>
    ''' Only system hotkeys change here; other names are ignored. Disabling works at once because
    ''' HotKeyIDCallBack checks this flag, but a key that was not registered at StartWatch needs
    ''' RestartWatch.
    ''' </summary>
    Public Shared Sub SetEnable(name As String, isEnable As Boolean)
        Dim hk = GetHotKey(name)
        If hk Is Nothing Then Return
        If hk.isSystemHotKey Then
            hk.isEnable = isEnable
            SystemHotKeyManager.SaveSetHotKeyEnable(name, isEnable)
        End If
    End Sub

    ''' <summary>
    ''' Returns False and adds nothing if the name exists. The new id is the largest id plus one:
    ''' ids 1, 2 and 5 give 6, and an empty registry gives 1. A Nothing kc leaves the entry without
    ''' a combination, which the dispatch form reports as failed if enabled.
    ''' </summary>
    Private Shared Function AddHotKey(kc As KeyCombine, name As String,
                                tag As String, isEnable As Boolean,
                                msgHandler As HotKeyMsgHandler,
                                Optional isSystemHotKey As Boolean = True) As Boolean

        Dim newHotKey = 0
        Dim nameExists = False
        For Each pair In hotkeyDic
            Dim hotkey = pair.Value
            If (hotkey.name = name) Then
                nameExists = True
            End If
            If (hotkey.id > newHotKey) Then newHotKey = hotkey.id
        Next
        If (nameExists) Then Return False

        Dim nhk = New HotKey
        nhk.id = newHotKey + 1
        If kc IsNot Nothing Then
            nhk.kc = kc.Clone()
        End If
        nhk.name = name
        nhk.tag = tag
        nhk.isEnable = isEnable
        nhk.msgHandler = msgHandler
        nhk.isSystemHotKey = isSystemHotKey

        hotkeyDic.Add(nhk.id, nhk)
        Return True
    End Function

    Private Shared Function RemoveHotKeyByName(name As String) As Boolean
        For Each pair In hotkeyDic
            Dim hotkey = pair.Value
            If (hotkey.name = name) Then
                ' Returning right after Remove avoids continuing an enumeration over a dictionary
                ' that has just been modified.
                hotkeyDic.Remove(hotkey.id)
                Return True
            End If
        Next
        Return False
    End Function

    Private Shared Function RemoveHotKeyByTag(tag As String) As Boolean
        ' Ids are gathered first because removing entries inside For Each over the dictionary
        ' would break the enumerator.
        Dim toRmIds = New List(Of Integer)
        For Each pair In hotkeyDic
            Dim hotkey = pair.Value
            If (hotkey.tag = tag) Then
                toRmIds.Add(hotkey.id)
            End If
        Next
        For Each id In toRmIds
            hotkeyDic.Remove(id)
        Next
        Return toRmIds.Count > 0
    End Function

    Private Shared Function RemoveFunctionHotKeys() As Boolean
        Dim toRmIds = New List(Of Integer)
        For Each pair In hotkeyDic
            Dim hotkey = pair.Value
            If (Not hotkey.isSystemHotKey) Then
                toRmIds.Add(hotkey.id)
            End If
        Next
        For Each id In toRmIds
            hotkeyDic.Remove(id)
        Next
        Return False
    End Function

    ''' <summary>
    ''' The old form unregisters its keys while closing, which frees the combinations before the new
    ''' form registers them.
    ''' </summary>
    Public Shared Sub RestartWatch()
        StopWatch()
        StartWatch()
    End Sub

    Public Shared Sub StartWatch()
        ' A form is built only when there is none or it was disposed, so repeated calls do not
        ' register twice.
        If hotKeyDispatchDlg Is Nothing OrElse hotKeyDispatchDlg.IsDisposed Then
            hotKeyDispatchDlg = New HotKeyDispatch_Form(hotkeyDic)
            AddHandler hotKeyDispatchDlg.HotKeyIDTouch, AddressOf HotKeyIDCallBack
            ' Show raises Load, which registers the keys; Hide keeps the window invisible while it
            ' still receives WM_HOTKEY. Failures are read only after this.
            hotKeyDispatchDlg.Show()
            hotKeyDispatchDlg.Hide()
            NotifyRegisterFailures(hotKeyDispatchDlg.GetRegisterFailedHotKeys())
        End If
    End Sub

    Private Shared Sub NotifyRegisterFailures(failedHotKeys As List(Of HotKey))
        ' Clearing the remembered text lets the next failure show a dialog again.
        If failedHotKeys Is Nothing OrElse Not failedHotKeys.Count > 0 Then
            lastRegisterFailedMessage = ""
            Return
        End If
        Dim displayList As New List(Of String)
        For Each hotkey In failedHotKeys
            displayList.Add(hotkey.name & "(" & KeyCombine.ToText(hotkey.kc) & ")")
        Next
        Dim msg As String = "以下快捷键注册失败，可能已被其它程序占用：" & String.Join("、", displayList.ToArray())
        ' Every failure is logged; the dialog appears only when the text differs from the last one
        ' shown.
        Log.Err(msg)
        If (Not msg = lastRegisterFailedMessage) Then
            lastRegisterFailedMessage = msg
            VelnoMex.Utils.CommHelper.MSGTT(msg, MsgBoxStyle.Information, "数据助手")
        End If
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, which unregisters the keys. Clearing the field makes StartWatch
    ''' build a fresh form.
    ''' </summary>
    Public Shared Function StopWatch()
        On Error Resume Next
        If (hotKeyDispatchDlg IsNot Nothing) Then
            hotKeyDispatchDlg.Close()
            hotKeyDispatchDlg.Dispose()
            hotKeyDispatchDlg = Nothing
        End If
        Return True
    End Function

    ''' <summary>
    ''' Ids are the registry ids the form was built with; unknown ids and disabled entries are
    ''' ignored.
    ''' </summary>
    Private Shared Sub HotKeyIDCallBack(id As Integer)
        On Error Resume Next
        If hotkeyDic.ContainsKey(id) Then
            Dim hk As HotKey = hotkeyDic(id)
            If Not hk.isEnable Then Return
            hk.msgHandler.Invoke(hk.name, hk.tag)
        End If
    End Sub

    ''' <summary>
    ''' Returns False and changes nothing unless the dialog ends with OK.
    ''' </summary>
    Public Shared Function ShowEditHotkeyDialog(Optional funName As String = "", Optional hotKeyText As String = "") As Boolean
        On Error Resume Next
        Dim d As New HotkeyEdit_Form()
        d.FunctionName = funName
        d.HotKeyText = hotKeyText
        Dim rlt = d.ShowDialog()
        If rlt <> DialogResult.OK Then Return False

        Dim newDic As Dictionary(Of String, HotKey) = d.RltDic
        ' The clones must be taken before UpdateHotkeyDic edits entries in place; otherwise
        ' ApplyChange would find no differences to save.
        Dim orgDic As New Dictionary(Of Integer, HotKey)
        Dim en = hotkeyDic.GetEnumerator()
        While en.MoveNext()
            Dim pair = en.Current
            orgDic.Add(pair.Key, pair.Value.Clone())
        End While
        en.Dispose()

        UpdateHotkeyDic(newDic)
        ApplyChange(orgDic, newDic)

        Return True
    End Function

    ''' <summary>
    ''' Updates the in-memory registry to match newDic by name: matched entries get the new
    ''' combination and enabled flag, entries whose names are missing are removed (system entries
    ''' included), and new names are added as non-system function hotkeys with fresh ids.
    ''' </summary>
    Private Shared Function UpdateHotkeyDic(newDic As Dictionary(Of String, HotKey)) As Boolean
        ' 修改或移除已有的
        Dim toRmIds = New List(Of Integer)
        For Each pair In hotkeyDic
            Dim orgHotKey = pair.Value
            If newDic.ContainsKey(orgHotKey.name) Then
                Dim newHotkey = newDic(orgHotKey.name)
                Dim newKC = newDic(orgHotKey.name).kc
                ' newKC must not be Nothing, since Equal is called on it.
                If Not newKC.Equal(orgHotKey.kc) _
                    Or Not orgHotKey.isEnable = newHotkey.isEnable Then
                    orgHotKey.kc = newKC.Clone()
                    orgHotKey.isEnable = newHotkey.isEnable
                End If
            Else
                toRmIds.Add(pair.Key)
            End If
        Next
        For Each id In toRmIds
            hotkeyDic.Remove(id)
        Next

        ' 新增
        For Each pair In newDic
            If GetHotKey(pair.Key) Is Nothing Then
                AddHotKey(pair.Value.kc, pair.Key, "", pair.Value.isEnable,
                    AddressOf FunctionHotKeyManager.HotKeyMsgHandler, False)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Persists the differences between the snapshot and newDic through the manager that owns each
    ''' entry. A system entry missing from newDic is saved as disabled rather than deleted, while a
    ''' function entry is deleted.
    ''' </summary>
    Private Shared Function ApplyChange(orgDic As Dictionary(Of Integer, HotKey), newDic As Dictionary(Of String, HotKey)) As Boolean
        ' 移除或修改“已有”的快捷键
        For Each pair In orgDic
            Dim hotkey = pair.Value
            If newDic.ContainsKey(hotkey.name) Then
                Dim newKC = newDic(hotkey.name).kc
                Dim newEnable = newDic(hotkey.name).isEnable
                If Not newKC.Equal(hotkey.kc) _
                    Or Not hotkey.isEnable = newEnable Then
                    If hotkey.isSystemHotKey Then
                        ' Only the system save records the enabled flag; the function save stores
                        ' the combination alone.
                        SystemHotKeyManager.SaveEditHotKey(hotkey.name, hotkey.tag, newEnable, newKC)
                    Else
                        FunctionHotKeyManager.SaveEditHotKey(hotkey.name, hotkey.tag, newKC)
                    End If
                End If
            Else
                If hotkey.isSystemHotKey Then
                    SystemHotKeyManager.SaveSetHotKeyEnable(hotkey.name, False)
                Else
                    FunctionHotKeyManager.SaveDeleteHotKey(hotkey.name, hotkey.tag)
                End If
            End If
        Next

        ' 增加新的，只有“非系统”的，其它系统的快捷键是在其它地方设置的。
        Dim lst = orgDic.Values.ToList()
        For Each pair In newDic
            ' isNew becomes True when the name was already in the snapshot, so only names absent
            ' from it are saved as new function hotkeys.
            Dim isNew = False
            For Each hk In lst
                If hk.name = pair.Key Then
                    isNew = True
                    Exit For
                End If
            Next
            If Not isNew Then
                Dim newKC = pair.Value.kc
                FunctionHotKeyManager.SaveNewHotKey(pair.Key, newKC)
            End If
        Next

        Return True
    End Function

End Class
