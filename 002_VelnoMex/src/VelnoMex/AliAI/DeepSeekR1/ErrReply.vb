' Plain data for an error reply: a request id plus nested error details.
Namespace VelnoMex.AliAI.DeepSeekR1

    Public Class ErrReply

        ''' <summary>
        ''' Brackets let the reserved word Error serve as the property name.
        ''' </summary>
        Public Property [error] As ErrorMessage
        Public Property request_id As String
    End Class

    Public Class ErrorMessage

        Public Property code As String
        Public Property param As String
        Public Property message As String
        Public Property type As String
    End Class

End Namespace
