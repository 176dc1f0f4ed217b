' Adds an architecture-specific folder under the application path to the native DLL search path,
' so native libraries matching the running process's bitness are found there.
Imports VelnoMex.Constant
Imports VelnoMex.Utils
Imports System.Runtime.InteropServices

Module Load
    '帮助解决为 ZXing.Presentation 64 位还是 32 位的问题。
    <DllImport("kernel32.dll", SetLastError:=True, CharSet:=CharSet.Auto)>
    Private Function SetDllDirectory(ByVal path As String) As Boolean
    End Function

    Public Sub SetDllPath()
        ' 使用代码设置托管 dll 搜索路径
        Dim ProcessorArchitectureStr As String
        ' IntPtr.Size is 8 in a 64-bit process, which selects AppPath\x64; in a 32-bit process it
        ' selects AppPath\x86.
        If IntPtr.Size = 8 Then
            ProcessorArchitectureStr = "x64"
        Else
            ProcessorArchitectureStr = "x86"
        End If

        Dim assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim managedDlls As String = System.IO.Path.Combine(GLB.AppPath, ProcessorArchitectureStr)
        SetDllDirectory(managedDlls)

    End Sub
End Module
