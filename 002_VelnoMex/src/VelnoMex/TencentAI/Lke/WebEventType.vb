' Three string constants, thought, error and reply, for comparing against an event's type name.
Namespace VelnoMex.TencentAI.Lke
Public Class WebEventType

    ''' <summary>表示AI返回的是思考内容</summary>
    Public Const thought As String = "thought"

    ''' <summary>表示AI返回的是错误信息</summary>
    Public Const [error] As String = "error"

    ''' <summary>表示AI返回的是回复内容</summary>
    Public Const reply As String = "reply"

End Class
End Namespace
