''' <summary>
''' Holds one function entry's tab, group, name, path, button, action and info strings.
''' </summary>
Public Class FunItem
    Public tabName As String
    Public groupName As String
    Public funName As String
    Public path As String
    Public buttonID As String
    Public action As String
    Public info As String
End Class
