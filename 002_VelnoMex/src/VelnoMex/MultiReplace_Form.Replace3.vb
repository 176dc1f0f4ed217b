' Replaces every occurrence of a substring in a string, either with exact case or ignoring case.
Namespace VelnoMex
Partial Public Class MultiReplace_Form
    Inherits VelnoMex.Component.MyForm

#Region "Replace"
    Private Function Replace3(source As String, findStr As String, replaceWith As String, MatchCase As Boolean) As String
        Dim resultStr As String = ""
        If MatchCase = True Then
            Replace3 = source.Replace(findStr, replaceWith) '区分大小写情况下，直接替换
            Return Replace3
        End If
        ' Both sides are lowercased only for matching, and the splice keeps the original casing of
        ' surrounding text.
        findStr = findStr.ToLower()
        Dim n As Integer = source.ToLower().IndexOf(findStr)
        While (n >= 0)
            source = source.Substring(0, n) & replaceWith & source.Substring(n + findStr.Length)
            ' The search resumes after the inserted text, so replacements are never rematched. For
            ' example, "AbcABC" with "abc" to "x" becomes "xABC", then "xx".
            n = source.ToLower().IndexOf(findStr, n + replaceWith.Length)
        End While
        Replace3 = source
    End Function
#End Region
End Class
End Namespace
