Imports System.Windows.Forms

' Stand-in for ScreenColorPicker.LibHelper.MouseHook, a system-wide mouse hook. A hook into the
' desktop can't be had here: a timer reads the cursor position and buttons instead and raises the
' same events, with screen coordinates.
Namespace ScreenColorPicker.LibHelper
    Public Class MouseHook
        Public Event MouseMove As MouseEventHandler
        Public Event MouseDown As MouseEventHandler

        Private WithEvents tmr As New Timer With {.Interval = 30}
        Private lastPos As Drawing.Point
        Private lastButtons As MouseButtons

        Public Sub Start()
            lastPos = Control.MousePosition
            lastButtons = Control.MouseButtons
            tmr.Start()
        End Sub

        Public Sub [Stop]()
            tmr.Stop()
        End Sub

        Private Sub tmr_Tick(sender As Object, e As EventArgs) Handles tmr.Tick
            Dim pos = Control.MousePosition
            Dim buttons = Control.MouseButtons
            If pos <> lastPos Then RaiseEvent MouseMove(Me, New MouseEventArgs(buttons, 0, pos.X, pos.Y, 0))
            Dim pressed As MouseButtons = buttons And Not lastButtons
            If pressed <> MouseButtons.None Then RaiseEvent MouseDown(Me, New MouseEventArgs(pressed, 1, pos.X, pos.Y, 0))
            lastPos = pos
            lastButtons = buttons
        End Sub
    End Class
End Namespace
