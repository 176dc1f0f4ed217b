' Plain data classes mirror the JSON shapes of reply, thought and error messages, so
' Newtonsoft.Json can bind keys to the lowercase underscore property names of the same spelling.
' Payload_Thought carries a list of _thought_proc steps, and each step can hold a
' _thought_debug_item. ErrReply pairs an ErrorMessage with its request_id.
Imports Newtonsoft.Json

Namespace VelnoMex.TencentAI.Lke

Public Class Payload_Reply

    Public Property request_id As String
    Public Property content As String
    ''' <summary>
    ''' Object-typed members accept any JSON shape, so nested objects and arrays arrive as JToken
    ''' values that callers must inspect themselves.
    ''' </summary>
    Public Property file_infos As Object

    Public Property record_id As String

    Public Property related_record_id As String

    Public Property session_id As String
    Public Property is_from_self As Boolean
    Public Property can_rating As Boolean

    Public Property timestamp As Integer
    Public Property is_final As Boolean
    Public Property is_evil As Boolean
    Public Property is_llm_generated As Boolean
    Public Property reply_method As Object
    Public Property knowledge As Object
    Public Property option_cards As Object

    Public Property custom_params As Object
    Public Property task_flow As Object
    Public Property quote_infos As Object

    ''' <summary>
    ''' Fixed at False. A getter-only property is written when serializing but never set when
    ''' reading JSON, so incoming content cannot change it.
    ''' </summary>
    Public ReadOnly Property IsError As Boolean
        Get
            Return False
        End Get
    End Property

End Class

Public Class Payload_Thought
    Public Property elapsed As Integer

    Public Property is_workflow As Boolean
    ''' <summary>
    ''' Left Nothing when the JSON omits the key.
    ''' </summary>
    Public Property procedures As List(Of _thought_proc)
    Public Property record_id As String
    Public Property request_id As String

    Public Property session_id As String
    Public Property trace_id As String
    Public Property workflow_name As String

    Public ReadOnly Property IsError As Boolean
        Get
            Return False
        End Get
    End Property
End Class

Public Class _thought_proc
    Public Property debugging As _thought_debug_item
    Public Property elapsed As Integer
    Public Property icon As String
    Public Property index As Integer
    Public Property name As String
    Public Property node_name As String

    Public Property plugin_type As Integer

    Public Property reply_index As Integer
    Public Property status As String
    ''' <summary>
    ''' Brackets escape the keyword, so the property is still named switch and matches the JSON key.
    ''' </summary>
    Public Property [switch] As String

    Public Property title As String
    Public Property workflow_name As String
End Class

Public Class _thought_debug_item
    Public Property content As String
End Class


Public Class ErrReply
    ''' <summary>
    ''' Bracketed for the same keyword reason, so it binds to the error key.
    ''' </summary>
    Public Property [error] As ErrorMessage
    Public Property request_id As String
End Class

End Namespace
