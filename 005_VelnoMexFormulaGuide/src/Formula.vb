''' <summary>
''' Plain data holders that pair a formula's id, name and text with a list of Parameter_info
''' entries.
''' </summary>
Public Class InputFormula

    Public id As Integer
    Public showName As String = ""
    Public formula As String = ""
    ''' <summary>
    ''' Starts as Nothing, so callers must assign a list before adding entries.
    ''' </summary>
    Public ParameterList As List(Of Parameter_info)
End Class

Public Class Parameter_info
    Public Parameter As String
    Public Parameter_type As Integer
    Public remark As String
    Public default_value As String
    Public RowAbsolute As Boolean
    Public ColAbsolute As Boolean
End Class
