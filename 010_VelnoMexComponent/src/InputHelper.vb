' Prompts the user through the host application's input box for an integer or a text value and
' passes it back through a ByRef argument. The Boolean result tells whether a value was obtained.
' A cancel comes back from the input box as Boolean False and ends each function without touching
' the argument. The bounded integer prompt validates through IsInt and shows a message on bad
' input, while the unbounded one fails silently.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Public Class InputHelper

    ''' <summary>
    ''' The defaults accept 1 to 9999; typing 0 fails IsInt, shows msgBoxErrText and returns False
    ''' with input unchanged.
    ''' </summary>
    Public Shared Function InputInt(ByRef input As Integer, prompt As String, title As String, Optional msgBoxErrText As String = "请输入大于0的整数", Optional minNum As Integer = 1, Optional maxNum As Integer = 9999) As Boolean
        InputInt = False
        ' Type 1 asks for a number, but a fractional entry such as 3.5 still fails the integer
        ' parse later.
        Dim result = GLB.xlApp.InputBox(prompt, title, Type:=1)
        If result.GetType.Name = GetType(Boolean).Name Then
            'click cancel btn
            If result = False Then
                Exit Function
            End If
        End If
        Dim choiceInputMsg As String = result.ToString()
        If String.IsNullOrEmpty(choiceInputMsg) Then
            Exit Function
        End If
        If Not IsInt(choiceInputMsg, minNum, maxNum) Then
            CommHelper.MSGTT(msgBoxErrText, MsgBoxStyle.OkOnly, "表格工具箱")
            Exit Function
        End If
        input = CInt(choiceInputMsg)
        InputInt = True
    End Function

    ''' <summary>
    ''' A call with exactly three arguments resolves to this overload rather than the one with
    ''' optional parameters, so no range check or error message applies.
    ''' </summary>
    Public Shared Function InputInt(ByRef input As Integer, prompt As String, title As String) As Boolean
        InputInt = False
        Dim result = GLB.xlApp.InputBox(prompt, title, Type:=1)
        If result.GetType.Name = GetType(Boolean).Name Then
            'click cancel btn
            If result = False Then
                Exit Function
            End If
        End If
        Dim choiceInputMsg As String = result.ToString()
        If String.IsNullOrEmpty(choiceInputMsg) Then
            Exit Function
        End If
        Dim num = 0
        If Not Integer.TryParse(choiceInputMsg, num) Then
            Exit Function
        End If
        input = num
        Return True
    End Function

    Public Shared Function InputText(ByRef input As String, prompt As String, title As String) As Boolean
        InputText = False
        ' Type 2 requests text, and any answer other than cancel returns True, including an empty
        ' one.
        Dim result = GLB.xlApp.InputBox(prompt, title, Type:=2)
        If result.GetType.Name = GetType(Boolean).Name Then
            'click cancel btn
            If result = False Then
                Exit Function
            End If
        End If
        If result Is Nothing Then
            input = ""
        Else
            input = result.ToString()
        End If
        Return True
    End Function

    ''' <summary>
    ''' Both bounds are inclusive: with 1 and 9999, the values 1 and 9999 pass and 10000 fails.
    ''' </summary>
    Private Shared Function IsInt(str As String, minV As Integer, MaxV As Integer) As Boolean
        IsInt = False
        If String.IsNullOrEmpty(str) Then
            Exit Function
        End If
        Dim num = 0
        If Not Integer.TryParse(str, num) Then
            Exit Function
        End If
        If num < minV OrElse num > MaxV Then
            Exit Function
        End If
        Return True
    End Function
End Class
