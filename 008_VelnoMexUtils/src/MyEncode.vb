Imports System.Security.Cryptography
Imports System.Text

Namespace VelnoMex.Utils
Public Class MyEncode
    Private keyStr As String
    Private keyTag As String
    Private R As Random = Nothing

    Public Sub New(ByVal key As String)
        If key Is Nothing OrElse key.Length = 0 Then
            keyStr = "oh yeah007"
        Else
            keyStr = key
        End If

        ' keyTag is the Base64 form of the key's ASCII bytes with '=' padding removed. It is
        ' placed in every encoded string and checked on decode.
        keyTag = Convert.ToBase64String(System.Text.ASCIIEncoding.ASCII.GetBytes(keyStr)).Replace("=", "")
        ' The seed is only used to choose the filler letters in Encode.
        R = New Random(Now.Second)
    End Sub

    Public Function Encode(ByVal txt As String, ByRef rlt As String) As Boolean
        ' Any runtime error jumps to L0 and returns False; rlt may still hold the input text at
        ' that point.
        On Error GoTo L0

        If txt Is Nothing Then
            rlt = ""
            Return False
        End If

        If txt.Length = 0 Then
            rlt = ""
            Return False
        End If

        rlt = txt

        Dim ba As Byte() = System.Text.UnicodeEncoding.Unicode.GetBytes(txt)
        Dim t As String = Convert.ToBase64String(ba)
        ' n is the final output length, made of 3 header characters, keyTag and the payload t. For
        ' example, a keyTag of 8 and a payload of 12 give 23, so y is "3".
        Dim n As Long = t.Length + keyTag.Length + 3
        ' Random.Next excludes its upper bound, so this picks one of the uppercase letters A to Y
        ' as filler.
        Dim w As String = Convert.ToChar(R.Next(65, 90))
        Dim y As String = Convert.ToString(n Mod 10)
        Dim z As String
        If t.Length > 0 Then
            z = t.Substring(0, 1)
        Else
            z = Convert.ToChar(R.Next(65, 90))
        End If

        ' The layout is: random letter, last digit of the total length, first payload character,
        ' keyTag, then Base64 of the UTF-16 bytes.
        rlt = w & y & z & keyTag & t
        Return True
L0:
        Return False
    End Function

    Public Function Decode(ByVal txt As String, ByRef rlt As String) As Boolean
        On Error GoTo L0
        If txt Is Nothing Then
            rlt = ""
            Return False
        End If

        If txt.Length = 0 Then
            rlt = ""
            Return False
        End If

        rlt = txt

        ' minN is the header length; the payload starts at this index.
        Dim minN As Long = 3 + keyTag.Length
        Dim n As Long = txt.Length
        If n < minN Then
            Return False
        End If

        Dim y As String = txt.Substring(1, 1)
        Dim z As String = txt.Substring(2, 1)
        ' Rejects the input if its last length digit does not match the one stored by Encode.
        If y <> Convert.ToString(n Mod 10) Then
            Return False
        End If

        If n > minN Then
            ' The stored copy of the first payload character is compared only when a payload
            ' exists.
            If z <> txt.Substring(minN, 1) Then
                Return False
            End If
        End If

        Dim g As String = txt.Substring(3, keyTag.Length)
        If g <> keyTag Then
            Return False
        End If

        ' An input of exactly minN characters gives an empty payload, which decodes to "" with
        ' True.
        Dim p As String = txt.Substring(minN, n - minN)
        Dim byteout As Byte() = Convert.FromBase64String(p)
        rlt = System.Text.UnicodeEncoding.Unicode.GetString(byteout)

        Return True
L0:
        Return False
    End Function

End Class
End Namespace
