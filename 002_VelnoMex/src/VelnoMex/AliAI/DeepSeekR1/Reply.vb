' Holds a non-streaming chat reply deserialized with Newtonsoft.Json, where each Choice carries
' one Message with the answer and reasoning text.
Imports Newtonsoft.Json

Namespace VelnoMex.AliAI.DeepSeekR1
Public Class Reply
    Public Property choices As List(Of Choice)

    Public Property [object] As String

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

    ''' <summary>
    ''' Needed because the underscore stops Newtonsoft's case-insensitive name matching, which would
    ''' leave the property Nothing.
    ''' </summary>
    <JsonProperty("reasoning_content")>
    Public Property reasoningContent As String

    Public Property role As String
End Class

End Namespace
