Namespace VelnoMex.AliAI.DeepSeekR1
''' <summary>
''' Request plus stream_options; use it for streaming calls that want a final usage line.
''' </summary>
Public Class Request_Stream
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
    ''' <summary>
    ''' 流式传输选项
    ''' </summary>
    Public Property stream_options As StramOptions
End Class
End Namespace
