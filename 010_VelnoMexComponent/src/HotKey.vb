' Holds one hotkey's settings as public fields. Clone copies every field shallowly but gives the
' copy its own KeyCombine, so editing the copy's keys leaves the original unchanged.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports VelnoMex.Constant

Public Class HotKey
    Public id As Integer
    Public name As String
    Public tag As String
    Public kc As KeyCombine
    Public msgHandler As HotKeyMsgHandler
    Public isRemoveAble As Boolean
    Public isEnable As Boolean
    Public isSystemHotKey As Boolean

    Public Function Clone() As HotKey
        Dim hk = CType(MemberwiseClone(), HotKey)
        If kc IsNot Nothing Then hk.kc = kc.Clone()
        Return hk
    End Function

End Class
