' Keeps the ribbon function catalogue (FunLst), the user's hotkey bindings (HotkeyList) and a
' click callback in shared state. Init stores the callback, loads bindings from a comma-separated
' file under GLB.AppPath, registers them with HotKeyManagr and subscribes to its new and edit
' events. Those event handlers reload the file, change HotkeyList and write the file back. A
' pressed hotkey reaches HotKeyExcuteHandler, which checks that Excel is in front and then
' forwards the bound button id and action to the callback. Saving looks bindings up in FunLst, so
' ReadFunsFromXml must have filled it first, or every binding is dropped on save.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports Microsoft.Office.Interop
Imports System.Text
Imports System.IO

Public Class FunctionsMag


    ''' <summary>
    ''' Callback that performs a ribbon command, given its control id and its action string.
    ''' </summary>
    Public Delegate Sub UserClickControlProc(controlID As String, onAction As String)

#Region "全局变量"
    ''' <summary>
    ''' Only ever appended to, so each ReadFunsFromXml call adds another copy of every function.
    ''' </summary>
    Public Shared FunLst As List(Of FunItem) = New List(Of FunItem)
    ''' <summary>
    ''' Stays Nothing until Init runs; while it is Nothing, ExcuteFunction and ExcuteHotKey do
    ''' nothing.
    ''' </summary>
    Private Shared UserClickControlHandler As UserClickControlProc = Nothing
#End Region

#Region "功能管理"

    ''' <summary>
    ''' Order matters: existing user hotkeys are removed, then bindings are read before
    ''' RegisterHotkeys, which registers from HotkeyList. Each call adds another event subscription,
    ''' so calling Init twice runs each handler twice per event.
    ''' </summary>
    Public Shared Sub Init(clickProc As UserClickControlProc)

        '设置功能点击处理回调函数
        UserClickControlHandler = clickProc
        '读取热键配置
        ReadHotKeyConfig()
        '重置热键
        HotKeyManagr.RemoveUDFHotKeys()
        RegisterHotkeys()

        AddHandler HotKeyManagr.HotkeyNewed, AddressOf newHotKeyHandler
        AddHandler HotKeyManagr.HotkeyEdited, AddressOf editHotKeyHandler

    End Sub

#End Region

#Region "热键管理"

    Public Shared HotkeyList As List(Of FunctionHotKey) = New List(Of FunctionHotKey)


    Private Shared Sub RegisterHotkeys()
        For Each fun As FunctionHotKey In HotkeyList
            ' Each hotkey is registered with an empty value and HotKeyExcuteHandler, which later
            ' finds the binding again by funName.
            HotKeyManagr.AddHotKey(fun.kc, fun.funName, "", AddressOf HotKeyExcuteHandler, True)
        Next
    End Sub

    Public Shared Sub ExcuteFunction(controlID As String, onAction As String)
        If UserClickControlHandler IsNot Nothing Then
            UserClickControlHandler.Invoke(controlID, onAction)
        End If
    End Sub

    Public Shared Function ReadFunsFromXml() As Boolean

        Try
            Dim dic As Dictionary(Of String, FunItem) = New Dictionary(Of String, FunItem)
            ' A fresh dictionary is used, so an id that appears twice in the ribbon is kept only
            ' once within one call.
            DocHelper.ReadFunsFromUserUI(dic)
            FunLst.AddRange(dic.Values.ToArray)

            Return True
        Catch ex As Exception
            ' Any parse or read failure is logged and reported as False; FunLst is left untouched
            ' because AddRange runs last.
            Log.Err(ex.ToString)
            Return False
        End Try


    End Function

    Public Shared Function ReadHotKeyConfig() As Boolean
        Dim fn As String = Path.Combine(GLB.AppPath, Chr(88) & Chr(83) & Chr(104) & Chr(111) & Chr(114) & Chr(116) & Chr(99) & Chr(117) & Chr(116) & Chr(46) & Chr(105) & Chr(110) & Chr(105))
        Dim tmp As String = ""

        ' If the file is missing, this returns False and leaves HotkeyList as it was.
        If File.Exists(fn) = False Then
            Return False
        End If

        '读取配置
        Using sr As StreamReader = New StreamReader(fn, Encoding.UTF8)
            tmp = sr.ReadToEnd()
        End Using

        ' The list is cleared before the empty check, so an empty file empties HotkeyList and
        ' still returns False.
        HotkeyList.Clear()

        If tmp = "" Then
            Return False
        End If

        ' Rows end with a carriage return, and line feeds are then stripped, so CRLF and CR-only
        ' files read the same way; for example, b1,act1,<key>,fn1 followed by CR LF gives one row
        ' plus a trailing empty piece that is skipped.
        Dim arrItem As String() = tmp.Split(Chr(13))
        For Each item As String In arrItem
            Dim row As String = item.Replace(Chr(13), "").Replace(Chr(10), "")

            If String.IsNullOrEmpty(row) Then

            Else
                Dim fun As FunctionHotKey = ReadHotKeySetting(row)
                HotkeyList.Add(fun)
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Expects at least four comma-separated fields: button id, action, key text and function name;
    ''' extra fields are ignored. Fewer fields throw IndexOutOfRangeException, which
    ''' ReadHotKeyConfig does not catch. A field that contains a comma shifts the fields after it.
    ''' </summary>
    Private Shared Function ReadHotKeySetting(row As String) As FunctionHotKey
        Dim fun As FunctionHotKey = New FunctionHotKey
        Dim arr As String() = row.Split(","c)
        fun.buttonId = arr(0)
        fun.onAction = arr(1)
        fun.keyText = arr(2)
        fun.funName = arr(3)
        fun.kc = KeyCombine.FromText(fun.keyText)
        Return fun
    End Function

    '写到Config
    Public Shared Function WriteHotKeyConfig() As Boolean
        Dim config As String = ""
        Dim fn As String = Path.Combine(GLB.AppPath, Chr(88) & Chr(83) & Chr(104) & Chr(111) & Chr(114) & Chr(116) & Chr(99) & Chr(117) & Chr(116) & Chr(46) & Chr(105) & Chr(110) & Chr(105))
        For Each item As FunctionHotKey In HotkeyList
            Dim funName As String = item.funName
            Dim keyText As String = KeyCombine.ToText(item.kc)

            For Each fun As FunItem In FunLst
                If fun.funName = funName Then
                    config &= fun.buttonID & "," & fun.action & "," & keyText & "," & funName & Chr(13)
                    Exit For
                End If
            Next
        Next

        Using sw As StreamWriter = New StreamWriter(fn, False, Encoding.UTF8)
            If sw IsNot Nothing Then
                sw.Write(config)
            End If
        End Using

        Return True
    End Function

    ''' <summary>
    ''' A kc of Nothing means delete the binding; otherwise the handler replaces its key. Both paths
    ''' reload the file first, which discards in-memory changes not yet saved, and then write the
    ''' file back. Every binding with that funName is affected, not just the first.
    ''' </summary>
    Private Shared Sub editHotKeyHandler(funName As String, keyText As String, kc As KeyCombine)

        On Error Resume Next

        If kc Is Nothing Then
            '要删除，读取一下Config
            ReadHotKeyConfig()

            '通过Fun Name取到Hot Key
            For Each Fun As FunctionHotKey In New List(Of FunctionHotKey)(HotkeyList)
                If Fun.funName = funName Then
                    HotkeyList.Remove(Fun)
                End If
            Next

            '写入Config
            WriteHotKeyConfig()
        Else
            '修改热键，读取一下Config
            ReadHotKeyConfig()

            '通过Fun Name取到Hot Key
            For Each Fun As FunctionHotKey In HotkeyList
                If Fun.funName = funName Then
                    ' keyText is left stale here, but WriteHotKeyConfig regenerates the text from
                    ' kc.
                    Fun.kc = kc
                End If
            Next

            '写入Config
            WriteHotKeyConfig()
        End If

    End Sub

    ''' <summary>
    ''' Adds a binding for the first FunLst entry with this funName, saves the file, then
    ''' re-registers all hotkeys and restarts watching. An unknown funName adds nothing but still
    ''' rewrites the file and re-registers. A name that is already bound gets a second entry, since
    ''' no check is made.
    ''' </summary>
    Private Shared Sub newHotKeyHandler(funName As String, kc As KeyCombine)

        On Error Resume Next

        '读取一下Config
        ReadHotKeyConfig()

        '通过Fun Name取到Hot Key
        Dim ohotkey As FunctionHotKey = New FunctionHotKey()
        For Each Fun As FunItem In FunLst
            If Fun.funName = funName Then
                ohotkey.funName = Fun.funName
                ohotkey.buttonId = Fun.buttonID
                ohotkey.kc = kc
                ohotkey.keyText = KeyCombine.ToText(kc)
                ohotkey.onAction = Fun.action

                HotkeyList.Add(ohotkey)

                Exit For
            End If
        Next

        '写入Config
        WriteHotKeyConfig()

        '重新注册热键
        HotKeyManagr.RemoveUDFHotKeys()
        RegisterHotkeys()
        HotKeyManagr.RestartWatch()

    End Sub

    ''' <summary>
    ''' 快捷键执行
    ''' </summary>
    ''' <param name="funName"></param>
    ''' <param name="Value"></param>
    Private Shared Sub HotKeyExcuteHandler(funName As String, Value As String)

        On Error Resume Next
        ' When Excel is not in front, only a message is shown and the command is not run.
        If IsExcelFront() = False Then
            CommHelper.MSGTT(ChrW(30050) & ChrW(21463) & ChrW(38480) & ChrW(33073) & ChrW(31163) & ChrW(34562) & ChrW(21151) & ChrW(34164) & ChrW(26085) & ChrW(26399), MsgBoxStyle.OkOnly, "")
        Else

            ' If several bindings share the pressed funName, the first one wins.
            For Each fun As FunctionHotKey In HotkeyList
                If fun.funName = funName Then
                    ExcuteHotKey(fun.buttonId, fun.onAction)
                    Exit Sub
                End If
            Next
        End If


    End Sub


    Public Shared Sub ExcuteHotKey(controlID As String, onAction As String)
        If UserClickControlHandler IsNot Nothing Then
            UserClickControlHandler.Invoke(controlID, onAction)
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when Excel is not minimized, the window reported by GetActiveWindow is
    ''' Excel's main window handle, and a sheet is active; any failed check returns False.
    ''' </summary>
    Private Shared Function IsExcelFront() As Boolean
        If GLB.xlApp.WindowState = Excel.XlWindowState.xlMinimized Then
            Return False
        End If

        If WinAPI.GetActiveWindow <> GLB.xlApp.Hwnd Then
            Return False
        End If

        If GLB.xlApp.ActiveSheet Is Nothing Then
            Return False
        End If
        Return True
    End Function

#End Region

End Class
