' Keeps a shared dictionary of hotkeys keyed by integer id and drives a hidden Watcher form that
' registers them and reports presses back. Add and remove calls only change the dictionary. The
' Watcher copies it when it is built, so changes take effect only after RestartWatch. When a press
' arrives, WatcherFiredHandler looks up the id and calls that hotkey's handler with its name and
' tag. ShowEditHotkeyDialog lets the user edit all hotkeys at once, applies the result, raises
' HotkeyEdited or HotkeyNewed for each difference and restarts the Watcher.
Imports System.Runtime.InteropServices ' 导入命名空间，便于调用Windows API

Public Class HotKeyManagr
    Shared _watcher As Watcher = Nothing
    Public Delegate Sub HotKeyEditHandler(name As String, tag As String, newKc As KeyCombine) '热键编辑，保存成功事件(如果名字不存在，则删除；如果改变了则更新kc)
    Public Delegate Sub HotKeyNewHandler(name As String, kc As KeyCombine) '热键设置， 要求处理扩展热键 addHotKey 提示alert后的事件
    ''' <summary>
    ''' Each key equals its HotKey's id, which lets WatcherFiredHandler map a fired id back to its
    ''' entry.
    ''' </summary>
    Shared hotkeys As Dictionary(Of Integer, HotKey) = New Dictionary(Of Integer, HotKey)
    Shared Event HotkeyEdited As HotKeyEditHandler
    Shared Event HotkeyNewed As HotKeyNewHandler
    Public Shared Function GetHotKeyList() As List(Of HotKey)
        Return hotkeys.Values.ToList
    End Function
    ''' <summary>
    ''' Linear search that returns the first entry with this name, or Nothing.
    ''' </summary>
    Public Shared Function GetHotKey(name As String) As HotKey
        For Each key In hotkeys
            Dim k = key.Value
            If k.name = name Then
                Return k
            End If
        Next
        Return Nothing
    End Function
    '是否有热键正在监听
    Public Shared Function HasHotKeyRunning() As Boolean
        If hotkeys.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Names must be unique: if the name exists, this returns False and adds nothing. The new id is
    ''' one more than the largest id present, so ids 1, 2 and 5 give 6, and an empty dictionary
    ''' gives 1.
    ''' </summary>
    Public Shared Function AddHotKey(kc As KeyCombine, name As String, tag As String, msgHandler As HotKeyMsgHandler, Optional isRemoveAble As Boolean = True) As Boolean
        Dim maxid = 0
        Dim hasName = False
        For Each key In hotkeys
            Dim k = key.Value
            If k.name = name Then hasName = True
            If k.id > maxid Then maxid = k.id
        Next
        If hasName Then Return False
        Dim hk As New HotKey
        hk.id = maxid + 1
        hk.kc = kc
        hk.name = name
        hk.tag = tag
        hk.msgHandler = msgHandler
        hk.isRemoveAble = isRemoveAble
        hotkeys.Add(hk.id, hk)
        Return True
    End Function
    Public Shared Function RemoveHotKeyByName(name As String) As Boolean
        ' Returns right after removing, so the loop never continues over the changed dictionary.
        ' Only one entry with the name is removed.
        For Each key In hotkeys
            Dim k = key.Value
            If k.name = name Then
                hotkeys.Remove(k.id)
                Return True
            End If
        Next
        Return False
    End Function
    Public Shared Function RemoveHotKeyByTag(tag As String) As Boolean
        ' Ids are collected first and removed afterwards, because a Dictionary cannot change while
        ' it is being enumerated. Every entry with the tag is removed.
        Dim matchKeys As List(Of Integer) = New List(Of Integer)
        For Each o In hotkeys
            Dim hk = o.Value
            If hk.tag = tag Then
                matchKeys.Add(hk.id)
            End If
        Next
        For Each k In matchKeys
            hotkeys.Remove(k)
        Next
        Return matchKeys.Count > 0
    End Function
    Public Shared Function RemoveUDFHotKeys() As Boolean
        Dim matchKeys As List(Of Integer) = New List(Of Integer)
        For Each o In hotkeys
            Dim hk = o.Value
            ' Selects entries added with isRemoveAble True, which is AddHotKey's default.
            If hk.isRemoveAble Then
                matchKeys.Add(hk.id)
            End If
        Next
        For Each k In matchKeys
            hotkeys.Remove(k)
        Next
        Return False
    End Function

    Public Shared Sub RestartWatch()
        StopWatch()
        StartWatch()
    End Sub
    Public Shared Sub StartWatch()
        ' A new Watcher is built only when none exists or the last one was disposed. A second call
        ' keeps the running one with its old copy of the hotkeys.
        If _watcher Is Nothing OrElse _watcher.IsDisposed Then
            _watcher = New Watcher(hotkeys)
            ' Show makes the form load, which fires Watcher_Load to register the hotkeys. Hide
            ' then keeps the form invisible.
            _watcher.Show()
            _watcher.Hide()
            AddHandler _watcher.OnHotKeyFired, AddressOf WatcherFiredHandler
        End If
    End Sub
    Public Shared Function StopWatch()
        On Error Resume Next
        ' Closing fires the form's FormClosing handler, which unregisters the hotkeys before
        ' disposal.
        If Not _watcher Is Nothing Then _watcher.Close() : _watcher.Dispose() : _watcher = Nothing
        Return True
    End Function


    Private Shared Sub WatcherFiredHandler(id As Integer)
        ' Ids not in the dictionary, such as ones removed after the Watcher was built, are
        ' ignored.
        If hotkeys.ContainsKey(id) Then
            Dim k As HotKey = hotkeys(id)
            k.msgHandler.Invoke(k.name, k.tag)
        End If

    End Sub

    Public Shared Function ShowEditHotkeyDialog(Optional funName As String = "", Optional hotKeyText As String = "") As Boolean
        On Error Resume Next
        Dim hkm As New HotKeyInput
        hkm.ActName = funName
        hkm.ActMethod = hotKeyText
        ' Any result other than OK leaves the hotkeys untouched and returns False.
        If hkm.ShowDialog() <> DialogResult.OK Then Return False
        Dim rlt As Dictionary(Of String, String) = hkm.HotKeyTexts

        ' 如果返回的是true，则遍历设置键值

        Dim rpyOrgDic As Dictionary(Of Integer, HotKey) = New Dictionary(Of Integer, HotKey)
        ' Takes a snapshot of id, name, tag and combination before _updated runs. _updated changes
        ' kc on the shared HotKey objects in place, so this copy is what _returnDataGen compares
        ' against.
        For Each k As KeyValuePair(Of Integer, HotKey) In hotkeys
            Dim nhk As New HotKey
            nhk.kc = k.Value.kc
            nhk.name = k.Value.name
            nhk.tag = k.Value.tag
            nhk.id = k.Value.id
            rpyOrgDic.Add(k.Key, nhk)
        Next

        '设置热键 key/value的形式
        '名字在keylist 里 (KEY) 则 key不变，value变则设置为新的kc，不变则不变
        '名字存在于keylist里，但不存在于result里，(KEY)统一删除
        '名字不存在于keylist里，当存在于result(key/kc)里，(KEY) 则添加到元素里
        '回调: KEY被移除，KEY函数名+KEY+newKc或者没有；KEY的函数名和KEY
        _updated(rlt)
        ' Must work from the pre-edit snapshot, because comparing against hotkeys after _updated
        ' would find no changed combinations.
        _returnDataGen(rpyOrgDic, rlt)

        ' Restarting makes a fresh Watcher register the edited set.
        RestartWatch()
        Return True
    End Function

    Private Shared Function _updated(rlt As Dictionary(Of String, String)) As Boolean
        '先处理更新
        Dim removeKeys As List(Of Integer) = New List(Of Integer)
        ' A name present in the dialog result keeps its id and takes the new combination if it
        ' differs. A name absent from the result is removed. Names found only in the result are
        ' not added here.
        For Each id As KeyValuePair(Of Integer, HotKey) In hotkeys
            Dim k As HotKey = id.Value
            If rlt.ContainsKey(k.name) Then
                Dim kc As KeyCombine = KeyCombine.FromText(rlt(k.name))
                If Not kc.Equal(k.kc) Then
                    k.kc = kc
                End If
                Continue For
            End If
            '不包含则移除
            removeKeys.Add(id.Key)
        Next
        For Each key In removeKeys
            hotkeys.Remove(key)
        Next
        Return True
    End Function

    Private Shared Function _returnDataGen(orgDic As Dictionary(Of Integer, HotKey), rlt As Dictionary(Of String, String)) As Boolean
        '先处理删除 和更新 再处理添加
        '分别生成退回信息
        Dim hks = orgDic.Values.ToList
        ' Raises HotkeyEdited with the new combination for changed names and with Nothing for
        ' names dropped from the result. Unchanged entries raise nothing.
        For Each id As KeyValuePair(Of Integer, HotKey) In orgDic
            Dim k As HotKey = id.Value
            If rlt.ContainsKey(k.name) Then
                Dim kc As KeyCombine = KeyCombine.FromText(rlt(k.name))
                If Not kc.Equal(k.kc) Then
                    'changed
                    RaiseEvent HotkeyEdited(k.name, k.tag, kc)
                End If
                Continue For

            End If
            '不包含则移除
            '被移除
            RaiseEvent HotkeyEdited(k.name, k.tag, Nothing)
        Next

        ' Each result name not found in the snapshot raises HotkeyNewed. It is not added to the
        ' dictionary here.
        For Each r As KeyValuePair(Of String, String) In rlt
            Dim matched As Boolean = False
            For Each k As HotKey In hks
                If k.name = r.Key Then
                    matched = True
                    Exit For
                End If
            Next
            If Not matched Then
                '添加
                Dim kc As KeyCombine = KeyCombine.FromText(r.Value)
                RaiseEvent HotkeyNewed(r.Key, kc)
            End If
        Next

        Return True
    End Function
End Class
