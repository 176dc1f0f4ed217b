Imports System.Runtime.InteropServices
Public Structure SHFILEINFO
    Public hIcon As IntPtr                      ' : the handle to the icon that represents the file
    Public iIcon As IntPtr                      ' : the index of the icon image within the system image list
    Public dwAttributes As UInteger             ' SFGAO_ flags
    ''' <summary>
    ''' Sizes 260 and 80 are fixed by the native layout; changing either breaks marshalling.
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
End Structure
