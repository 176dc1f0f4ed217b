Namespace VelnoMex.Utils
Public Class EasyEncodeTest
    ''' <summary>
    ''' Adds 3 to the UTF-16 code of every character and joins the results by repeated
    ''' concatenation, so "abc" becomes "def" and an empty string gives "".
    ''' </summary>
    Public Shared Function encode(ByVal str As String) As String

        Dim ret As String = ""
        Dim tmpCharArr As Char() = str.ToCharArray
        Dim k As Integer

        For k = 0 To tmpCharArr.Count - 1

            ret = ret + ChrW(AscW(tmpCharArr(k)) + 3)

        Next

        Return ret

    End Function


    ''' <summary>
    ''' Undoes encode by subtracting 3 from each character code, so decode(encode(s)) returns s.
    ''' </summary>
    Public Shared Function decode(ByVal str As String) As String

        Dim ret As String = ""

        Dim tmpCharArr As Char() = str.ToCharArray

        Dim k As Integer

        For k = 0 To tmpCharArr.Count - 1

            ret = ret + ChrW(AscW(tmpCharArr(k)) - 3)

        Next

        Return ret

    End Function
End Class
End Namespace
