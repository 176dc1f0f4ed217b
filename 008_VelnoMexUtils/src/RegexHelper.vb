Imports System.Text.RegularExpressions

Namespace VelnoMex.Utils
''' <summary>
''' Picks text out of cell addresses and the like by regular expression.
''' </summary>
Public Class RegexHelper
    Public Const PatternNumbers As String = "[0-9]+"
    Public Const PatternLetters As String = "[A-Za-z]+"

    ''' <summary>The first run of text matching pattern, or "" when none does: ("AB12", PatternLetters) gives "AB".</summary>
    Public Shared Function PickText(txt As String, pattern As String) As String
        If String.IsNullOrEmpty(txt) Then Return ""
        Return Regex.Match(txt, pattern).Value
    End Function

    ''' <summary>Every run of text matching pattern, in order: ("5,7,9", ",") gives two.</summary>
    Public Shared Function RegexGetLst(txt As String, pattern As String) As List(Of String)
        Dim lst As New List(Of String)
        If String.IsNullOrEmpty(txt) Then Return lst
        For Each m As Match In Regex.Matches(txt, pattern)
            lst.Add(m.Value)
        Next
        Return lst
    End Function
End Class
End Namespace
