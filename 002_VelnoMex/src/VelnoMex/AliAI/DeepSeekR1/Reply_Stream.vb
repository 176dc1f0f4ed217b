Namespace VelnoMex.AliAI.DeepSeekR1
''' <summary>
''' One streamed chunk; join delta content and reasoning_content across chunks, in arrival order, to
''' rebuild the answer.
''' </summary>
Public Class Reply_Stream
    Public Property choices As List(Of Choice_Stream)

    Public Property [object] As String

    ''' <summary>
    ''' Untyped; with include_usage on, usage arrives in the final chunk.
    ''' </summary>
    Public Property usage As Object

    Public Property created As Object

    Public Property system_fingerprint As Object

    Public Property model As String
    ''' <summary>
    ''' DeepSeek返回的响应的id
    ''' </summary>
    Public Property id As String
End Class

Public Class Choice_Stream
    ''' <summary>
    ''' 流式传输的消息
    ''' </summary>
    Public Property delta As Message_Stream
    ''' <summary>
    ''' 完成原因,如果完成,则返回"stop",还未完成则返回""
    ''' </summary>
    Public Property finish_reason As String
    ''' <summary>
    ''' 索引
    ''' </summary>
    Public Property index As String

    Public Property logprobs As String
End Class

Public Class Message_Stream
    ''' <summary>
    ''' 消息内容
    ''' </summary>
    Public Property content As String
    ''' <summary>
    ''' 思考过程,仅推理模型返回
    ''' </summary>
    Public Property reasoning_content As String
    ''' <summary>
    ''' 消息发送方
    ''' </summary>
    Public Property role As String
End Class
End Namespace
