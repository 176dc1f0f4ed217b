Option Explicit On

Imports System
Imports Newtonsoft.Json

Namespace VelnoMex.TencentAI.Lke
''' <summary>
''' ErrorMessage
''' </summary>
Public Class ErrorMessage

    ''' <summary>
    ''' Error code kept as text alongside the message, so codes need not be numeric.
    ''' </summary>
    Public Property code As String

    Public Property message As String

End Class
End Namespace
