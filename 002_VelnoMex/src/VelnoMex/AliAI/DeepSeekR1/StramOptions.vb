Namespace VelnoMex.AliAI.DeepSeekR1
''' <summary>
''' Serialized under the stream_options key; the class name itself never reaches the JSON.
''' </summary>
Public Class StramOptions
    ''' <summary>
    ''' 是否在流式输出的最后一行显示本次请求的 Token 消耗信息
    ''' </summary>
    Public Property include_usage As Boolean
End Class
End Namespace
