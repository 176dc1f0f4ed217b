' Asks for a value through GLB.xlApp.InputBox and writes it to a ByRef argument. Type 1 requests a
' number and Type 2 requests text. The result is False when the dialog is cancelled or the entry
' is rejected, and the argument is then left unchanged. The longer InputInt overload also checks
' an inclusive range through IsNumAvailable and shows an error message. The shorter overload only
' parses.
Imports VelnoMex.Constant

Namespace VelnoMex.Utils
Public Class InputHelper
    Public Shared Function InputInt(ByRef input As Integer, prompt As String, title As String, Optional msgBoxErrText As String = "请输入大于0的整数", Optional minNum As Integer = 1, Optional maxNum As Integer = 9999) As Boolean
        Dim result As Boolean = False

        Dim tmp As Object
        tmp = GLB.xlApp.InputBox(prompt, title, Type:=1)

        ' Cancel returns the Boolean False, which is detected by comparing type names.
        If tmp.GetType().Name = GetType(Boolean).Name Then
            If tmp = False Then
                Return result
            End If
        End If

        ' A numeric reply arrives as a number and is turned back into text. 5 becomes "5" and
        ' passes, while 2.5 becomes "2.5", fails parsing and shows the error message.
        Dim num As String = tmp.ToString()
        If String.IsNullOrEmpty(num) Then
            Return result
        End If
        If (Not IsNumAvailable(num, minNum, maxNum)) Then
            CommHelper.MSGTT(msgBoxErrText, MsgBoxStyle.OkOnly, "")
            Return result
        End If

        input = CInt(num)
        result = True

        Return result
    End Function

    Public Shared Function InputInt(ByRef input As Integer, prompt As String, title As String) As Boolean
        Dim tmp As Object
        tmp = GLB.xlApp.InputBox(prompt, title, Type:=1)
        If tmp.GetType().Name = GetType(Boolean).Name Then
            If tmp = False Then
                Return False
            End If
        End If
        Dim num As String = tmp.ToString()
        If String.IsNullOrEmpty(num) Then
            Return False
        End If
        Dim int = 0
        ' No range check and no message here, so 0 or negative numbers are accepted.
        If (Not Integer.TryParse(num, int)) Then
            Return False
        End If

        input = int
        Return True
    End Function

    Public Shared Function InputText(ByRef input As String, prompt As String, title As String) As Boolean
        Dim tmp As Object
        tmp = GLB.xlApp.InputBox(prompt, title, Type:=2)
        If tmp.GetType().Name = GetType(Boolean).Name Then
            If tmp = False Then
                Return False
            End If
        End If

        If tmp Is Nothing Then
            input = ""
        Else
            input = tmp.ToString()
        End If

        Return True
    End Function

    Private Shared Function IsNumAvailable(num As String, minNum As Integer, maxNum As Integer) As Boolean
        If String.IsNullOrEmpty(num) Then
            Return False
        End If
        Dim int = 0
        If Integer.TryParse(num, int) = False Then
            Return False
        End If
        ' Both bounds are inclusive: with the defaults, 1 and 9999 pass and 0 fails.
        If int >= minNum AndAlso int <= maxNum Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
End Namespace
