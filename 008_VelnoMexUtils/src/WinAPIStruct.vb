Imports System.Runtime.InteropServices

Namespace VelnoMex.Utils
''' <summary>The Win32 POINT that WinAPI.GetCursorPos, ScreenToClient and ClientToScreen fill.</summary>
<StructLayout(LayoutKind.Sequential)>
Public Structure POINTAPI
    Public x As Integer
    Public y As Integer
End Structure

''' <summary>The Win32 RECT (GetWindowRect, GetClientRect); the range helpers also use it for row/column bounds.</summary>
<StructLayout(LayoutKind.Sequential)>
Public Structure RECT
    Public left As Integer
    Public top As Integer
    Public right As Integer
    Public bottom As Integer
End Structure
End Namespace
