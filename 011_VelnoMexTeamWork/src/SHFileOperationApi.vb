' Binds shell32's SHFileOperationA for shell file operations, passing SHFILEOPSTRUCT by reference
' and returning the call's integer status.
Imports System
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Module SHFileOperationApi

    Public Structure SHFILEOPSTRUCT
        Public hwnd As IntPtr
        Public wFunc As Integer
        Public pFrom As String
        Public pTo As String
        Public fFlags As Int16
        Public fAnyOperationsAborted As Integer
        Public hNameMappings As IntPtr
        Public lpszProgressTitle As String
    End Structure

    ''' <summary>
    ''' ExactSpelling with the A entry point makes pFrom, pTo and the progress title marshal as ANSI
    ''' strings.
    ''' </summary>
    <DllImport("shell32.dll", EntryPoint:="SHFileOperationA", ExactSpelling:=True,
       CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Function SHFileOperation(ByRef lpFileOp As SHFILEOPSTRUCT) As Integer
    End Function

End Module
