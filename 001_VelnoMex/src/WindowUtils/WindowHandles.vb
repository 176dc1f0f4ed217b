Imports System.Runtime.InteropServices

Namespace WindowUtils
    ''' <summary>Window handles of the desktop.</summary>
    Module WindowHandles
        <DllImport("user32.dll", EntryPoint:="GetForegroundWindow")>
        Private Function NativeGetForegroundWindow() As IntPtr
        End Function

        ''' <summary>Handle of the window that has the focus, as the number Excel's Hwnd gives.</summary>
        Public Function GetForegroundWindow() As Integer
            Try
                Return NativeGetForegroundWindow().ToInt32()
            Catch ex As Exception
                ' No user32 (Mono on Linux): the active form of this process stands for it.
                Dim f As Form = Form.ActiveForm
                If f Is Nothing Then Return 0
                Return f.Handle.ToInt32()
            End Try
        End Function
    End Module
End Namespace
