Namespace VelnoMex
Public Class FastINI
    '得到INI字符串的API
    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
        ByVal lpKeyName As String, _
        ByVal lpDefault As String, _
        ByVal lpReturnedString As String, _
        ByVal nSize As Integer, _
        ByVal lpFileName As String) As Integer

    '写入INI字符串的API
    Private Declare Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, _
        ByVal lpKeyName As String, _
        ByVal lpString As String, _
        ByVal lpFileName As String) _
        As Integer

    ''' <summary>
    ''' 得到INI字符串的函数
    ''' </summary>
    Public Shared Function GetINI(ByVal iniFilePath As String, ByVal Section As String, ByVal AppName As String, Optional ByVal lpDefault As String = "") As String
        ' LSet pads the buffer to 256 spaces so the API has room to write. The call fills it and
        ' ends the value with a NUL, so longer values come back cut to 255 characters.
        Dim buf As String = ""
        buf = LSet(buf, 256)
        GetPrivateProfileString(Section, AppName, lpDefault, buf, Len(buf), iniFilePath)
        ' Keeps only the text before the first NUL, so a value of "abc" returns "abc" without the
        ' trailing padding.
        Return Left(buf, InStr(buf, Chr(0)) - 1)
    End Function

    ''' <summary>
    ''' 写入INI字符串的函数
    ''' </summary>
    Public Shared Function SetINI(ByVal iniFilePath As String, ByVal Section As String, ByVal AppName As String, ByVal lpString As String) As Boolean
        Try
            ' A zero return from the API is reported as failure. Exceptions from the call also
            ' return False rather than being rethrown.
            If WritePrivateProfileString(Section, AppName, lpString, iniFilePath) = 0 Then
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

End Class
End Namespace
