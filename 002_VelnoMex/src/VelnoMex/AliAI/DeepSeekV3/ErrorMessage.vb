' Plain container for four string fields: code, param, message and type.
Namespace VelnoMex.AliAI.DeepSeekV3
Public Class ErrorMessage
    Public Property code As String
    Public Property param As String
    Public Property message As String
    Public Property type As String
End Class
End Namespace
