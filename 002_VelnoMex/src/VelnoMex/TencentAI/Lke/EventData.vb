' Holds an event's type, payload object and message id as plain settable properties.
Namespace VelnoMex.TencentAI.Lke
    Public Class EventData
        Public Property type As String
        Public Property payload As Object
        Public Property message_id As String
    End Class

End Namespace
