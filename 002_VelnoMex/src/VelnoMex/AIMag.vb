' Wraps one shared pane group, created once with a right-side dock and width 520, behind static
' entry points that report its toggle state and forward toggle clicks.
Imports Microsoft.Office.Core

Namespace VelnoMex
Public Class AIMag
    Private Shared paneGroup As AIPaneGroup = New AIPaneGroup("AIPane", GetType(AI_Pane), "AI助手", MsoCTPDockPosition.msoCTPDockPositionRight, 520, False)

    Public Shared Function RetPressed() As Boolean
        Return paneGroup.RetPressed()
    End Function

    Public Shared Function Click(pressed As Boolean) As Object
        ' Any error raised while toggling is ignored, and the function still returns Nothing.
        On Error Resume Next

        paneGroup.ToggleBtn_Click(pressed)

        Return Nothing

    End Function
End Class
End Namespace
