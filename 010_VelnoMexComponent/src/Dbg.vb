' Collects numbered debug messages in one shared string and shows them in DebugShow_Form on
' request; Clear resets both the counter and the text, and ShowInfo does nothing while the text is
' blank.
Imports VelnoMex.Utils


Public Class Dbg
    Private Shared sinCount As Integer = 0
    Private Shared sinMsg As String = ""

    ''' <summary>
    ''' Each message gets the next counter value as a "[n]|" prefix and is separated from the
    ''' previous one by a blank line, so "a" then "b" gives "[1]|a", an empty line, then "[2]|b".
    ''' </summary>
    Public Shared Sub AddMsg(ByVal msg As String)
        On Error Resume Next
        If Not sinMsg.Length < Integer.MaxValue Then
            Clear()
        End If
        sinCount += 1
        Dim newMsg As String = $"[{sinCount.ToString}]|"
        If Not sinMsg.Trim = "" Then
            sinMsg &= vbCrLf & vbCrLf & newMsg & msg
        Else
            sinMsg = newMsg & msg
        End If
    End Sub

    Public Shared Sub Clear()
        On Error Resume Next
        sinCount = 0
        sinMsg = ""
    End Sub

    Private Shared Function IsEmpty() As Boolean
        On Error Resume Next
        If sinMsg.Trim = "" Then Return True
        Return False
    End Function

    Public Shared Sub ShowInfo()
        On Error Resume Next
        If IsEmpty() Then Return
        Dim frm As New DebugShow_Form()
        frm.ShowInfo(sinMsg)
    End Sub


End Class
