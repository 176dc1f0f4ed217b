Namespace VelnoMex.AliAI.DeepSeekR1
''' <summary>
''' One chat turn; role takes user, system or assistant, in lowercase.
''' </summary>
Public Class RequestMessage
    ''' <summary>
    ''' 会话的角色<br/>
    ''' user<br/>
    ''' system<br/>
    ''' assistant
    ''' </summary>
    Public Property role As String
    ''' <summary>
    ''' 消息内容
    ''' </summary>
    Public Property content As String

End Class
End Namespace
