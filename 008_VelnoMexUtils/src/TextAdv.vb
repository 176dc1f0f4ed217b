Namespace VelnoMex
Public Module TextAdv
    'SearchMatch 関数は、文字列 str のなかから、文字列 findText の cnt 番目の登場を見つけて、その位置のインデックスを返す関数です
    Public Function SearchMatch(ByVal str As String, ByVal findText As String, ByVal cnt As Integer, ByVal isFromLast As Boolean) As Integer
        Dim iPos As Integer = 0
        Dim iCnt As Integer = 0
        If isFromLast Then
            iPos = str.Length
            iCnt = 0
            Do
                iPos = str.LastIndexOf(findText, iPos) ' 何も見つからなかった場合は、-1 が返る
                If iPos < 0 Then Return -1

                iCnt += 1
                If iCnt = cnt Then
                    Return iPos
                End If
                ' Resume one before this match so the same occurrence is never counted again.
                iPos -= 1
            Loop While iPos >= 0
        Else
            iPos = 0
            iCnt = 0
            Do
                iPos = str.IndexOf(findText, iPos) ' 何も見つからなかった場合は、-1 が返る
                If iPos < 0 Then Return -1

                iCnt += 1
                If iCnt = cnt Then
                    Return iPos
                End If
                ' Skip past the whole match so occurrences do not overlap: "aaaa" holds "aa"
                ' at 0 and 2.
                iPos += findText.Length
            Loop While iPos >= 0
        End If

        Return -1
    End Function
    Public Function ReverseStr(ByVal s As String) As String
        Dim result As String
        result = ""

        For i As Integer = s.Length - 1 To 0 Step -1
            result += s.Chars(i)
        Next
        Return result
    End Function

    ''' <summary>
    ''' True when the "(" at openPos of a formula closes at its last character: "=-(A1+B1)" with
    ''' openPos 2 gives True, "=-(A1)+B1" gives False.
    ''' </summary>
    Public Function ParenClosesAtEnd(ByVal f As String, ByVal openPos As Integer) As Boolean
        Dim depth As Integer = 0
        For k As Integer = openPos To f.Length - 1
            If f.Chars(k) = "("c Then depth += 1
            If f.Chars(k) = ")"c Then depth -= 1
            If depth = 0 Then Return k = f.Length - 1
        Next
        Return False
    End Function
End Module
End Namespace
