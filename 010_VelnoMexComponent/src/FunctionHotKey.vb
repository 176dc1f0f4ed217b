''' <summary>
''' Pairs a function name, button and action with its key combination and the key text shown for it.
''' </summary>
Public Class FunctionHotKey
    Public funName As String
    Public kc As KeyCombine
    Public keyText As String
    Public buttonId As String
    Public onAction As String
End Class
