Namespace VelnoMex
Public Class RegCheckHelper
    ''' <summary>
    ''' Returns True once the current local time is past the fixed cutoff, which gives a negative
    ''' span.
    ''' </summary>
    Public Shared Function isOverTime() As Boolean
        On Error Resume Next
        Dim dt As New DateTime(2015, 8, 1)
        Dim dt2 As New DateTime
        dt2 = DateTime.Now
        Dim t As New TimeSpan
        t = dt - dt2
        If t.TotalDays < 0 Then
            Return True
        End If
        Return False
    End Function
End Class
End Namespace
