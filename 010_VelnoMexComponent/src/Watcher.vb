' A hidden form that registers its own copy of the hotkeys against its window handle when it loads
' and unregisters them when it closes. For each hotkey message it receives, it raises
' OnHotKeyFired with the id. The copy is taken in the constructor, so later changes to the shared
' dictionary are not seen.
Imports System.Runtime.InteropServices.Marshal
Imports VelnoMex.Utils
Imports System.Runtime.InteropServices ' 导入命名空间，便于调用Windows API

Class Watcher
    Inherits Form

    Delegate Sub HotKeyFiredHandler(id As Integer)

    Public Event OnHotKeyFired As HotKeyFiredHandler

    Dim _hotkeyList As List(Of Component.HotKey) = New List(Of Component.HotKey)

    Public Sub New(_hotkeyDic As Dictionary(Of Integer, Component.HotKey))
        InitializeComponent()
        For Each key As KeyValuePair(Of Integer, Component.HotKey) In _hotkeyDic
            Dim k = key.Value
            Dim hk As New Component.HotKey
            hk.id = k.id
            hk.name = k.name
            hk.tag = k.tag
            hk.kc = k.kc
            hk.msgHandler = k.msgHandler
            _hotkeyList.Add(hk)
        Next

    End Sub

    Private Sub Watcher_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        registerHotKeys()
    End Sub

    Private Sub Watcher_Closing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        unregisterHotKeys()
    End Sub

    Private Sub unregisterHotKeys()
        For Each k In _hotkeyList
            WinAPI.UnregisterHotKey(Me.Handle, k.id)
        Next
    End Sub

    Private Sub registerHotKeys()
        On Error Resume Next
        For Each k In _hotkeyList
            Dim modi = k.kc.GetFsModifoers
            ' The registration id is the hotkey's dictionary id, so the raised id maps back to the
            ' same entry. The return value is not checked.
            WinAPI.RegisterHotKey(Me.Handle, k.id, modi, k.kc.nkey)
        Next
    End Sub

    '直接处理消息，不好
    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H312 Then
            ' WParam is read as the id and raised. Every message, matched or not, still goes on to
            ' the base WndProc.
            Dim id As Integer = m.WParam.ToInt32
            RaiseEvent OnHotKeyFired(id)
        End If
        MyBase.WndProc(m)
    End Sub

End Class
