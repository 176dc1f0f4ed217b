''' <summary>
''' Favourite targets may name environment variables (%USERPROFILE%\...) and, between back quotes,
''' a mail address (`someone@example.com`), which opens a new mail to it.
''' </summary>
Partial Module FavManager
    Function replaceEnvPath(path As String) As String
        Return Environment.ExpandEnvironmentVariables(path)
    End Function

    Function replaceMailContent(path As String) As String
        Dim m = System.Text.RegularExpressions.Regex.Match(path, "^`([^`]+)`$")
        If m.Success Then Return "mailto:" & m.Groups(1).Value.Trim()
        Return path
    End Function
End Module
