Imports System.Windows.Forms

Namespace VelnoMex.Utils
''' <summary>
''' Keyboard state and simulated key presses.
''' </summary>
Public Class KeyBoardHelper
    Private Const KEYEVENTF_KEYUP As UInteger = &H2

    ''' <summary>True while a Ctrl key is held down.</summary>
    Public Shared Function IsCtrlON() As Boolean
        Return (Control.ModifierKeys And Keys.Control) = Keys.Control
    End Function

    ''' <summary>Sends a key press, or its release when isUp is True, as if typed.</summary>
    Public Shared Sub VK_PressKey(key As Keys, Optional isUp As Boolean = False)
        WinAPI.keybd_event(CByte(key And Keys.KeyCode), 0, If(isUp, KEYEVENTF_KEYUP, 0UI), UIntPtr.Zero)
    End Sub
End Class
End Namespace
