' Holds three pending-message lists, each created empty with the instance, so callers can add
' items without null checks.
Imports VelnoMex.Constant

''' <summary>
''' 消息列表上下文
''' </summary>
Public Class MsgDataList
    '待发送的消息列表
    Public Property EnvLst As New List(Of EnvModel)
    Public Property FunActLst As New List(Of FunActModel)
    Public Property FunBackLst As New List(Of FunBackModel)
End Class
