' Plain data classes mirroring the lowercase JSON fields of a chat-completion exchange, with one
' request and reply pair for a whole answer and a parallel pair for streamed chunks. Requests
' carry a model name and an ordered list of role and content messages. Replies nest text under
' choices then message, streamed replies under choices then delta. ErrReply holds an error body
' with its request id.
Imports System.Collections.Generic
Namespace VelnoMex.AliAI.DeepSeekV3
    Public Class Request
        Public Property model As String
        Public Property messages As List(Of RequestMessage)
        Public Property stream As Boolean
    End Class

    Public Class Request_Stream
        Public Property model As String
        Public Property messages As List(Of RequestMessage)
        Public Property stream As Boolean
        ''' <summary>
        ''' Only the streaming request has this field.
        ''' </summary>
        Public Property stream_options As StramOptions
    End Class

    Public Class RequestMessage
        Public Property role As String
        Public Property content As String
    End Class

    Public Class StramOptions
        Public Property include_usage As Boolean
    End Class

    Public Class Reply
        Public Property choices As List(Of Choice)
        ''' <summary>
        ''' Brackets let the reserved word object serve as a property name matching the JSON field.
        ''' </summary>
        Public Property [object] As String
        ''' <summary>
        ''' Typed as Object, so these fields keep whatever form the deserializer produces.
        ''' </summary>
        Public Property usage As Object
        Public Property created As Object
        Public Property system_fingerprint As Object
        Public Property model As String
        Public Property id As String
    End Class
    Public Class Choice
        Public Property message As Message
        Public Property finish_reason As String
        Public Property index As String
        Public Property logprobs As String
    End Class

    Public Class Message
        Public Property content As String
    End Class

    Public Class Reply_Stream
        Public Property choices As List(Of Choice_Stream)
        Public Property [object] As String
        Public Property usage As Object
        Public Property created As Object
        Public Property system_fingerprint As Object
        Public Property model As String
        Public Property id As String
    End Class
    Public Class Choice_Stream
        ''' <summary>
        ''' Streamed choices hold a delta where whole replies hold a message.
        ''' </summary>
        Public Property delta As Message_Stream
        Public Property finish_reason As String
        Public Property index As String
        Public Property logprobs As String
    End Class

    Public Class Message_Stream
        Public Property content As String
    End Class


    'Err
    Public Class ErrReply
        Public Property [error] As ErrorMessage
        Public Property request_id As String
    End Class

End Namespace
