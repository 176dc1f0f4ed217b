' Hidden window that owns the system-wide hotkey registrations and turns WM_HOTKEY messages into
' HotKeyIDTouch events carrying the hotkey id. The constructor works on clones of the given
' hotkeys. Load registers each enabled hotkey with a valid key combination against this window's
' handle, recording successes in registeredIds and failures in registerFailedHotKeys. FormClosing
' unregisters only the recorded ids. Registration needs the handle, so failures can be read only
' after the form has loaded.
Imports System.Runtime.InteropServices
Imports VelnoMex.Res
Imports VelnoMex.Utils

Friend Class HotKeyDispatch_Form
    Inherits System.Windows.Forms.Form

    Public Delegate Sub HotKeyIDHandler(id As Integer)

    Public Event HotKeyIDTouch As HotKeyIDHandler

    ''' <summary>
    ''' Snapshot taken at construction; later changes to the caller's registry do not reach this
    ''' form.
    ''' </summary>
    Private lst As New List(Of HotKey)
    Private registeredIds As New HashSet(Of Integer)
    Private registerFailedHotKeys As New List(Of HotKey)

    Public Sub New(_hotkeyDic As Dictionary(Of Integer, HotKey))
        ' 此调用是设计器所必需的。
        InitializeComponent()
        For Each pair In _hotkeyDic
            lst.Add(pair.Value.Clone())
        Next
    End Sub

    Public Function GetRegisterFailedHotKeys() As List(Of HotKey)
        Dim rlt As New List(Of HotKey)
        For Each hk In registerFailedHotKeys
            rlt.Add(hk.Clone())
        Next
        Return rlt
    End Function

    Private Sub RegHotKey_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RegHotKeys()
    End Sub

    Private Sub RegHotKey_Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        UnregHotKeys()
    End Sub

    Private Sub UnregHotKeys()
        For Each hotkey In lst
            If registeredIds.Contains(hotkey.id) Then
                WinAPI.UnregisterHotKey(Me.Handle, hotkey.id)
            End If
        Next
        registeredIds.Clear()
    End Sub

    Private Sub RegHotKeys()
        registerFailedHotKeys.Clear()
        registeredIds.Clear()
        For Each hotkey In lst
            ' Disabled hotkeys are neither registered nor reported as failures.
            If Not hotkey.isEnable Then Continue For
            If hotkey.kc Is Nothing OrElse Not hotkey.kc.IsValid() Then
                registerFailedHotKeys.Add(hotkey.Clone())
                Continue For
            End If
            Dim fsMd = hotkey.kc.GetFsModifoers()
            Dim rlt = WinAPI.RegisterHotKey(Me.Handle, hotkey.id, fsMd, hotkey.kc.nkey)
            ' RegisterHotKey returns zero on failure, for example when another program already
            ' holds the combination.
            If rlt = 0 Then
                registerFailedHotKeys.Add(hotkey.Clone())
            Else
                registeredIds.Add(hotkey.id)
            End If
        Next
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        ' WM_HOTKEY
        If m.Msg = &H312 Then
            ' WParam carries the id passed to RegisterHotKey, which is the registry key used by
            ' the event's handler.
            Dim tmpid As Integer = m.WParam.ToInt32()
            RaiseEvent HotKeyIDTouch(tmpid)
        End If
        ' All messages, including WM_HOTKEY, still go to the base handler.
        MyBase.WndProc(m)
    End Sub
End Class
