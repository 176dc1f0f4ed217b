' Reads the screen's horizontal or vertical DPI through Win32. Each property read marks the
' process DPI-aware, takes the device context of the whole screen, queries it and releases it
' again. Nothing is cached here; UnitHelper.GetPxPoundFactor keeps its own cached factor built
' from DpiX.
Imports System.Runtime.InteropServices
Public Class DpiHelper
    ''' <summary>
    ''' GetDeviceCaps index values for logical pixels per inch along the width and the height.
    ''' </summary>
    Private Const LOGPIXELSX As Integer = 88
    Private Const LOGPIXELSY As Integer = 90

    <DllImport("user32.dll", EntryPoint:="SetProcessDPIAware")>
    Private Shared Function SetProcessDPIAware() As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="GetDC")>
    Private Shared Function GetDC(hWnd As HandleRef) As IntPtr
    End Function

    <DllImport("gdi32.dll", EntryPoint:="GetDeviceCaps")>
    Private Shared Function GetDeviceCaps(hdc As IntPtr, nIndex As Integer) As Integer
    End Function

    <DllImport("user32.dll", EntryPoint:="ReleaseDC")>
    Private Shared Function ReleaseDC(hWnd As IntPtr, hDC As IntPtr) As Integer
    End Function

    Public Shared ReadOnly Property DpiX As Integer
        Get
            ' SetProcessDPIAware exists only from major version 6. Without it, a process that is
            ' not DPI-aware may be given a scaled default value instead of the real DPI.
            If Environment.OSVersion.Version.Major >= 6 Then
                SetProcessDPIAware()
            End If
            ' A null window handle returns the device context for the entire screen.
            Dim hdc As IntPtr = GetDC(New HandleRef(Nothing, IntPtr.Zero))
            Dim dpi As Integer = GetDeviceCaps(hdc, LOGPIXELSX)
            ' Each context obtained must be released, here with the same zero window handle.
            ReleaseDC(IntPtr.Zero, hdc)
            Return dpi
        End Get
    End Property

    Public Shared ReadOnly Property DpiY As Integer
        Get
            If Environment.OSVersion.Version.Major >= 6 Then
                SetProcessDPIAware()
            End If
            Dim hdc As IntPtr = GetDC(New HandleRef(Nothing, IntPtr.Zero))
            Dim dpi As Integer = GetDeviceCaps(hdc, LOGPIXELSY)
            ReleaseDC(IntPtr.Zero, hdc)
            Return dpi
        End Get
    End Property
End Class
