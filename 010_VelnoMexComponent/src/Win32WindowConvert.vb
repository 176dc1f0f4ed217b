''' <summary>
''' Wraps a native window handle so it can be passed as an IWin32Window owner.
''' </summary>
Public Class Win32WindowConvert
    Implements IWin32Window
    Dim _handle As IntPtr ' hWnd of native window What you want to conver to IWin32Window
    Sub New(_handle As IntPtr)
        Me._handle = _handle
    End Sub
    Public ReadOnly Property Handle As System.IntPtr Implements System.Windows.Forms.IWin32Window.Handle
        Get
            Return _handle
        End Get
    End Property
End Class
