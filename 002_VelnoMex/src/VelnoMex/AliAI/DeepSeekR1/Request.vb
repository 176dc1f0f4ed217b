Namespace VelnoMex.AliAI.DeepSeekR1
''' <summary>
''' Newtonsoft writes these property names unchanged, so they become the JSON keys.
''' </summary>
Public Class Request
    ''' <summary>
    ''' 模型名称
    ''' </summary>
    Public Property model As String
    ''' <summary>
    ''' 聊天记录
    ''' </summary>
    Public Property messages As List(Of RequestMessage)
    ''' <summary>
    ''' 是否流式传输
    ''' </summary>
    Public Property stream As Boolean
End Class
End Namespace
