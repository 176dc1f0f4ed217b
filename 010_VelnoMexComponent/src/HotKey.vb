Imports System.ComponentModel
Imports System.Windows.Forms
Imports VelnoMex.Constant

''' <summary>
''' Plain data holder pairing a key combination with its message handler.
''' </summary>
Public Class HotKey
    Public id As Integer
    Public name As String
    Public tag As String
    Public kc As KeyCombine
    Public msgHandler As HotKeyMsgHandler
    Public isRemoveAble As Boolean

End Class
