' Recognizes the numeric error codes that Excel stores in cells for results such as #DIV/0! or
' #N/A, and turns them into their display text. IsError and ErrorToText check the same eight codes
' that the enum names.
Namespace VelnoMex.Utils
Public Class ExcelErrorHelper

    Public Enum ExcelErrorType
        ErrDiv0 = -2146826281
        ErrNA = -2146826246
        ErrName = -2146826259
        ErrNull = -2146826288
        ErrNum = -2146826252
        ErrRef = -2146826265
        ErrValue = -2146826273
        ErrSpill = -2146826243
    End Enum

    Public Shared Function IsError(v As Object) As Boolean
        ' If Convert.ToInt32 throws, for example on a numeric value outside the Integer range,
        ' execution resumes with i still 0, so the value is reported as not an error.
        On Error Resume Next
        If v Is Nothing Then Return False
        If Not IsNumeric(v) Then Return False
        Dim i As Integer = Convert.ToInt32(v)
        If i = 0 Then Return False

        If i = -2146826281 Or i = -2146826246 Or i = -2146826259 Or i = -2146826288 Or i = -2146826252 Or i = -2146826265 Or i = -2146826273 Or i = -2146826243 Then Return True

        Return False

    End Function

    Public Shared Function ErrorToText(v As Object) As String
        On Error Resume Next

        If v Is Nothing Then Return ""
        ' Non-numeric values and codes outside the list fall back to ToString, so ordinary cell
        ' text passes through unchanged.
        If Not IsNumeric(v) Then Return v.ToString
        Dim i As Integer = Convert.ToInt32(v)
        If i = 0 Then Return v.ToString

        Select Case i
            Case -2146826281
                Return "#DIV/0!"
            Case -2146826246
                Return "#N/A"
            Case -2146826259
                Return "#NAME?"
            Case -2146826288
                Return "#NULL!"
            Case -2146826252
                Return "#NUM!"
            Case -2146826265
                Return "#REF!"
            Case -2146826273
                Return "#VALUE!"
            Case -2146826243
                Return "#SPILL!"
            Case Else
                Return v.ToString

        End Select
    End Function

End Class
End Namespace
