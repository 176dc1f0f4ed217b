Namespace VelnoMex.Utils
''' <summary>
''' 随机字符串（临时名称、密码等）
''' </summary>
Public Class RandomHelper
    ''' <summary>
    ''' One generator is shared by all calls, and the SyncLock below serializes access to it because
    ''' Random is not thread-safe.
    ''' </summary>
    Private Shared ReadOnly rnd As New Random()
    Private Const DefaultChars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"

    ''' <summary>
    ''' 从 chars 中随机取 length 个字符；chars 为空时用大小写字母和数字
    ''' </summary>
    Public Shared Function GetRandomStr(length As Integer, chars As String) As String
        If String.IsNullOrEmpty(chars) Then chars = DefaultChars
        ' A negative length makes this constructor throw, while zero skips the loop and returns
        ' "".
        Dim sb As New System.Text.StringBuilder(length)
        SyncLock rnd
            For i = 1 To length
                ' rnd.Next(chars.Length) yields 0 to chars.Length - 1, so each position of chars
                ' is equally likely and repeated characters in chars weigh more.
                sb.Append(chars(rnd.Next(chars.Length)))
            Next
        End SyncLock
        Return sb.ToString()
    End Function
End Class
End Namespace
